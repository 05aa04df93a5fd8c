' Maps each row of dbo.tbl_XrReport to an object that LINQ to SQL can load, track and save. A row
' holds a title, an optional description, a report text that can be loaded late, three flags, an
' owning user number and an optional parent row number. Each setter compares the new value with
' the stored one. Only when they differ does it raise PropertyChanging, write the field and raise
' PropertyChanged. The Column attributes name the private fields as Storage, so rows read from the
' database fill those fields directly and raise no events.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_XrReport")>
Public Class tbl_XrReport
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_ParentID As Nullable(Of Integer)

    Private _col_Title As String

    Private _col_Description As String

    ''' <summary>
    ''' The Link wrapper lets LINQ to SQL put off reading the NVarChar(MAX) column until col_Report
    ''' is first read. On a new object it holds no value, so the getter returns Nothing until a
    ''' value is assigned.
    ''' </summary>
    Private _col_Report As Link(Of String)

    Private _col_IsFolder As Boolean

    Private _col_IsShared As Boolean

    Private _col_IsPermanent As Boolean

    Private _col_UserID As Integer

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Every instance shares this object, so raising PropertyChanging allocates nothing. Its empty
    ''' property name tells listeners only that some property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The database generates this identity key. AutoSync.OnInsert makes LINQ to SQL read the new
    ''' value back into _col_ID after the insert, so a new object keeps 0 here until it is
    ''' submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ParentID", DbType:="Int")>
    Public Property col_ParentID() As Nullable(Of Integer)
        Get
            Return Me._col_ParentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing against a number as
            ' different, so setting Nothing twice raises no events.
            If (Me._col_ParentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ParentID = value
                Me.SendPropertyChanged("col_ParentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Title", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Title() As String
        Get
            Return Me._col_Title
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so a
            ' change of letter case alone, such as "abc" to "ABC", still counts as a change. The
            ' NVarChar(50) limit appears only in the mapping and is not checked here.
            If (String.Equals(Me._col_Title, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Title = value
                Me.SendPropertyChanged("col_Title")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Description", DbType:="NVarChar(500)")>
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With UpdateCheck.WhenChanged, this large column joins the optimistic concurrency check of an
    ''' UPDATE only when it was modified.
    ''' </summary>
    <Column(Storage:="_col_Report", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.WhenChanged)>
    Public Property col_Report() As String
        Get
            Return Me._col_Report.Value
        End Get
        Set(ByVal value As String)
            ' Reading Value before the comparison makes the deferred column load first, so the
            ' first assignment on a loaded row may query the database.
            If (String.Equals(Me._col_Report.Value, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Report.Value = value
                Me.SendPropertyChanged("col_Report")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsFolder", DbType:="Bit NOT NULL")>
    Public Property col_IsFolder() As Boolean
        Get
            Return Me._col_IsFolder
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsFolder = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsFolder = value
                Me.SendPropertyChanged("col_IsFolder")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsShared", DbType:="Bit NOT NULL")>
    Public Property col_IsShared() As Boolean
        Get
            Return Me._col_IsShared
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsShared = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsShared = value
                Me.SendPropertyChanged("col_IsShared")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsPermanent", DbType:="Bit NOT NULL")>
    Public Property col_IsPermanent() As Boolean
        Get
            Return Me._col_IsPermanent
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsPermanent = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPermanent = value
                Me.SendPropertyChanged("col_IsPermanent")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called before each field write. The LINQ to SQL change tracker uses this event to note a row
    ''' as changing before its first edit, so a write made without it may go undetected.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after the write with the property's own name, so bindings can refresh just that
    ''' member. No event args are built when nobody is listening.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
