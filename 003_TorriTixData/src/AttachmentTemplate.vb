' Holds one attachment template record as plain get/set properties over private backing fields. No
' setter validates, converts or raises change notifications, so each value is stored and returned
' exactly as given. Of the imported LINQ to SQL namespaces, only the Binary type of Template is
' used. The class carries no table or column mapping attributes, so a DataContext cannot track it
' the way it tracks the mapped entity classes.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq.SqlClient

Public Class AttachmentTemplate
    ''' <summary>
    ''' Int32 and Integer are the same type in Visual Basic, so the property passes the value
    ''' through with no conversion.
    ''' </summary>
    Private _Id As Int32
    Public Property Id As Integer
        Get
            Return _Id
        End Get
        Set(ByVal value As Integer)
            _Id = value
        End Set
    End Property
    ''' <summary>
    ''' Nullable, so it starts as Nothing and can be set back to Nothing, unlike Id, which defaults
    ''' to 0.
    ''' </summary>
    Private _ParentId As Nullable(Of Integer)
    Public Property ParentId As System.Nullable(Of Integer)
        Get
            Return _ParentId
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            _ParentId = value
        End Set
    End Property
    Private _Title As String
    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property
    Private _Description As String
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    ''' <summary>
    ''' Binary wraps a byte array. It stays Nothing until content is assigned, so readers must check
    ''' for Nothing before reading bytes.
    ''' </summary>
    Private _Template As System.Data.Linq.Binary
    Public Property Template As System.Data.Linq.Binary
        Get
            Return _Template
        End Get
        Set(ByVal value As System.Data.Linq.Binary)
            _Template = value
        End Set
    End Property
    ''' <summary>
    ''' This and the following Boolean flags default to False and are independent of each other; no
    ''' setter changes one flag when another is set.
    ''' </summary>
    Private _IsFolder As Boolean
    Public Property IsFolder As Boolean
        Get
            Return _IsFolder
        End Get
        Set(ByVal value As Boolean)
            _IsFolder = value
        End Set
    End Property
    Private _IsPermanent As Boolean
    Public Property IsPermanent As Boolean
        Get
            Return _IsPermanent
        End Get
        Set(ByVal value As Boolean)
            _IsPermanent = value
        End Set
    End Property
    Private _SetReadOnlyOnSave As Boolean
    Public Property SetReadOnlyOnSave As Boolean
        Get
            Return _SetReadOnlyOnSave
        End Get
        Set(ByVal value As Boolean)
            _SetReadOnlyOnSave = value
        End Set
    End Property
    Private _EmailSupported As Boolean
    Public Property EmailSupported As Boolean
        Get
            Return _EmailSupported
        End Get
        Set(ByVal value As Boolean)
            _EmailSupported = value
        End Set
    End Property
    Private _EmailActive As Boolean
    Public Property EmailActive As Boolean
        Get
            Return _EmailActive
        End Get
        Set(ByVal value As Boolean)
            _EmailActive = value
        End Set
    End Property
    Private _ServerValidate As Boolean
    Public Property ServerValidate As Boolean
        Get
            Return _ServerValidate
        End Get
        Set(ByVal value As Boolean)
            _ServerValidate = value
        End Set
    End Property
    Private _ServerSubmit As Boolean
    Public Property ServerSubmit As Boolean
        Get
            Return _ServerSubmit
        End Get
        Set(ByVal value As Boolean)
            _ServerSubmit = value
        End Set
    End Property
    Private _AttachMedicalRecord As Boolean
    Public Property AttachMedicalRecord As Boolean
        Get
            Return _AttachMedicalRecord
        End Get
        Set(ByVal value As Boolean)
            _AttachMedicalRecord = value
        End Set
    End Property
    Private _AttachBill As Boolean
    Public Property AttachBill As Boolean
        Get
            Return _AttachBill
        End Get
        Set(ByVal value As Boolean)
            _AttachBill = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing is allowed here and is the starting value, as with ParentId.
    ''' </summary>
    Private _ServiceID As System.Nullable(Of Integer)
    Public Property ServiceID As System.Nullable(Of Integer)
        Get
            Return _ServiceID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            _ServiceID = value
        End Set
    End Property
    ''' <summary>
    ''' No constructor creates this list, so it is Nothing until a caller assigns one, and code that
    ''' enumerates or adds to it must check for Nothing first.
    ''' </summary>
    Private _JournalAttachmentTypeCompact As List(Of JournalAttachmentTypeCompact)


    ''' <summary>
    ''' The getter returns the stored list instance itself, so items a caller adds or removes are
    ''' seen by every other holder of this object.
    ''' </summary>
    Public Property JournalAttachmentTypeCompact As List(Of JournalAttachmentTypeCompact)
        Get
            Return _JournalAttachmentTypeCompact
        End Get
        Set(ByVal value As List(Of JournalAttachmentTypeCompact))
            _JournalAttachmentTypeCompact = value
        End Set
    End Property

End Class
