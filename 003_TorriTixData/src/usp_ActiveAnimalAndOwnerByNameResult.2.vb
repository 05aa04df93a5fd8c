' Holds one result row of a stored-procedure search on active animals and their owners for LINQ to
' SQL. Each row carries an integer id, a journal number, a combined animal-and-owner text, an
' address, a postal code, a city and an optional status id. Setters assign only when the new value
' differs and raise no events.
Imports System
Imports System.Data.Linq.Mapping

Public Class usp_ActiveAnimalAndOwnerByNameResult
    
    Private _col_ID As Integer
    
    Private _JournalNo As String
    
    Private _AnimalAndOwner As String
    
    Private _Address As String
    
    Private _PostalCode As String
    
    Private _City As String
    
    Private _StatusID As System.Nullable(Of Integer)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The column is declared NOT NULL and maps to a plain Integer, so a new instance holds 0 until
    ''' it is filled from a result row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' A plain equality test is enough because Integer cannot be Nothing.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me._col_ID = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NVarChar(9) describes the column's width, but the property accepts strings of any length.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalNo", DbType:="NVarChar(9)")>  _
    Public Property JournalNo() As String
        Get
            Return Me._JournalNo
        End Get
        Set
            If (String.Equals(Me._JournalNo, value) = false) Then
                Me._JournalNo = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The combined text is up to 153 characters wide in the result.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalAndOwner", DbType:="NVarChar(153)")>  _
    Public Property AnimalAndOwner() As String
        Get
            Return Me._AnimalAndOwner
        End Get
        Set
            If (String.Equals(Me._AnimalAndOwner, value) = false) Then
                Me._AnimalAndOwner = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Address", DbType:="NVarChar(200)")>  _
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set
            If (String.Equals(Me._Address, value) = false) Then
                Me._Address = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull:=False records that the column is non-null, yet the String property can still be
    ''' set to Nothing from code.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PostalCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)>  _
    Public Property PostalCode() As String
        Get
            Return Me._PostalCode
        End Get
        Set
            ' The shared String.Equals copes with Nothing on either side, so comparison never
            ' throws.
            If (String.Equals(Me._PostalCode, value) = false) Then
                Me._PostalCode = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The City column is also marked non-nullable with a width of 30.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_City", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false)>  _
    Public Property City() As String
        Get
            Return Me._City
        End Get
        Set
            If (String.Equals(Me._City, value) = false) Then
                Me._City = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The status stays Nothing when the procedure returns NULL, which is distinct from a status id
    ''' of 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StatusID", DbType:="Int")>  _
    Public Property StatusID() As System.Nullable(Of Integer)
        Get
            Return Me._StatusID
        End Get
        Set
            If (Me._StatusID.Equals(value) = false) Then
                Me._StatusID = value
            End If
        End Set
    End Property
End Class
