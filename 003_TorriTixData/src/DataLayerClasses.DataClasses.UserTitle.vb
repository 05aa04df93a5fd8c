' Maps one row of dbo.tbl_UserTitle for LINQ to SQL and adds a display name looked up by the row's
' ID. Column setters raise PropertyChanging before and PropertyChanged after each real change so
' the DataContext can track edits. Two EntitySet collections hold the translation rows and user
' rows that reference this title. Their attach and detach callbacks set or clear each child's
' tbl_UserTitle as the child enters or leaves the set. LocalizedTitleName reads from the shared
' Translations instance instead of the tbl_UserTitleTranslations set.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_UserTitle")>
Public Class tbl_UserTitle
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_pvRef As String
    Private _tbl_UserTitleTranslations As EntitySet(Of tbl_UserTitleTranslation)
    Private _tbl_Users As EntitySet(Of tbl_User)

    ''' <summary>
    ''' Looks up text for this title by col_ID in Translations.Instance.UserTitles. It returns
    ''' "[N/A]" when the lookup gives Nothing or an empty string. An unsaved instance still has
    ''' col_ID 0, so it looks up key 0.
    ''' </summary>
    Public ReadOnly Property LocalizedTitleName() As String
        Get
            Dim res As String = Translations.Instance.UserTitles.GetValue(col_ID)
            If Not String.IsNullOrEmpty(res) Then
                Return res
            End If
            Return "[N/A]"
        End Get
    End Property

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub New()
        MyBase.New()
        Me._tbl_UserTitleTranslations = New EntitySet(Of tbl_UserTitleTranslation)(AddressOf Me.attach_tbl_UserTitleTranslations, AddressOf Me.detach_tbl_UserTitleTranslations)
        Me._tbl_Users = New EntitySet(Of tbl_User)(AddressOf Me.attach_tbl_Users, AddressOf Me.detach_tbl_Users)
    End Sub

    ''' <summary>
    ''' The database assigns this identity value. AutoSync.OnInsert reads it back after insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            ' Two Nothing values count as equal, so clearing an already empty user ID raises no
            ' events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_pvRef", DbType:="NVarChar(100)")>
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(value As String)
            ' This column allows NULL. String.Equals treats Nothing and Nothing as equal but
            ' Nothing and "" as different, so switching between them is tracked as a change.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Translation rows join on their col_refID column, not on a column named after this table.
    ''' </summary>
    <Association(Name:="tbl_UserTitle_tbl_UserTitleTranslation", Storage:="_tbl_UserTitleTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_UserTitleTranslations() As EntitySet(Of tbl_UserTitleTranslation)
        Get
            Return Me._tbl_UserTitleTranslations
        End Get
        Set(value As EntitySet(Of tbl_UserTitleTranslation))
            ' Assign refills the existing set, so the callbacks below still fire for each entity
            ' moved in or out.
            Me._tbl_UserTitleTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' User rows join on their col_UserTitleID column.
    ''' </summary>
    <Association(Name:="tbl_UserTitle_tbl_User", Storage:="_tbl_Users", ThisKey:="col_ID", OtherKey:="col_UserTitleID")>
    Public Property tbl_Users() As EntitySet(Of tbl_User)
        Get
            Return Me._tbl_Users
        End Get
        Set(value As EntitySet(Of tbl_User))
            Me._tbl_Users.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises the shared empty-name args only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a translation joins the set. It raises PropertyChanging on this title first, then
    ''' points the translation's tbl_UserTitle here so both sides agree.
    ''' </summary>
    Private Sub attach_tbl_UserTitleTranslations(ByVal entity As tbl_UserTitleTranslation)
        Me.SendPropertyChanging()
        entity.tbl_UserTitle = Me
    End Sub

    ''' <summary>
    ''' On removal the translation's back-reference is cleared, leaving it with no title.
    ''' </summary>
    Private Sub detach_tbl_UserTitleTranslations(ByVal entity As tbl_UserTitleTranslation)
        Me.SendPropertyChanging()
        entity.tbl_UserTitle = Nothing
    End Sub

    ''' <summary>
    ''' The same attach step for users: the user's tbl_UserTitle is set to this title.
    ''' </summary>
    Private Sub attach_tbl_Users(ByVal entity As tbl_User)
        Me.SendPropertyChanging()
        entity.tbl_UserTitle = Me
    End Sub

    ''' <summary>
    ''' A user removed from the set loses its title reference.
    ''' </summary>
    Private Sub detach_tbl_Users(ByVal entity As tbl_User)
        Me.SendPropertyChanging()
        entity.tbl_UserTitle = Nothing
    End Sub

End Class
