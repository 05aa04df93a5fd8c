' Maps one row of dbo.tbl_UserType for LINQ to SQL and exposes it with change notification and a
' translated display name. Each mapped setter raises PropertyChanging before it writes its field
' and PropertyChanged after. Both events fire only when the value really differs, so the change
' tracker sees every real edit. Two child collections link translation rows and user rows by this
' row's col_ID. Their attach and detach callbacks keep each child's back-reference pointing at the
' owning type.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_UserType")>
Public Class tbl_UserType
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_pvRef As String
    Private _col_UserID As Integer?
    Private _col_IsHealthCarePersonal As Integer?
    ''' <summary>
    ''' Translation rows whose col_refID matches this col_ID. The set is built in the constructor
    ''' with callbacks and is never reassigned afterwards.
    ''' </summary>
    Private _tbl_UserTypeTranslations As EntitySet(Of tbl_UserTypeTranslation)
    ''' <summary>
    ''' User rows whose col_UserTypeID matches this col_ID. Like the translations set, it is created
    ''' once, and its contents are replaced only through Assign.
    ''' </summary>
    Private _tbl_Users As EntitySet(Of tbl_User)

    ''' <summary>
    ''' One shared argument instance with an empty property name is reused for every
    ''' PropertyChanging raise. Listeners learn that something will change, but not which member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region "Public Properties"
    Public ReadOnly Property LocalizedTypeName As String
        Get
            ' Looks the translated name up by primary key. A null or empty result falls back to
            ' the literal placeholder, so callers always get a non-empty string.
            Dim o As String = Translations.Instance.UserTypes.GetValue(col_ID)

            If (Not String.IsNullOrEmpty(o)) Then
                Return o
            Else
                Return "[N/A]"
            End If
        End Get
    End Property
#End Region

#Region "Overrides from EntityBase"
    ''' <summary>
    ''' Hands the identity key to EntityBase callers. Before the row is inserted it holds whatever
    ''' was set, which is 0 by default.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
#End Region

    Public Sub New()
        ' Both sets must exist before any child is added, because their attach and detach
        ' callbacks are what wire each child back to this instance.
        _tbl_UserTypeTranslations = New EntitySet(Of tbl_UserTypeTranslation)(AddressOf attach_tbl_UserTypeTranslations, AddressOf detach_tbl_UserTypeTranslations)
        _tbl_Users = New EntitySet(Of tbl_User)(AddressOf attach_tbl_Users, AddressOf detach_tbl_Users)
    End Sub

    ''' <summary>
    ''' The database generates this identity, and LINQ to SQL reads it back after insert
    ''' (AutoSync.OnInsert), so callers normally leave it unset.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID As Integer
        Get
            Return _col_ID
        End Get
        Set(value As Integer)
            ' Equal values skip both events, so reassigning the same id does not mark the row as
            ' modified.
            If Not (_col_ID = value) Then
                SendPropertyChanging()
                _col_ID = value
                SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_pvRef", DbType:="NVarChar(50)")>
    Public Property col_pvRef As String
        Get
            Return _col_pvRef
        End Get
        Set(value As String)
            ' Shared String.Equals treats two Nothing values as equal and Nothing versus a string
            ' as different, so clearing the value to Nothing is still reported.
            If Not String.Equals(_col_pvRef, value) Then
                SendPropertyChanging()
                _col_pvRef = value
                SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID As Integer?
        Get
            Return _col_UserID
        End Get
        Set(value As Integer?)
            ' Nullable Equals compares both HasValue and the value. Nothing to Nothing is no
            ' change, while Nothing to 0 is a change.
            If Not _col_UserID.Equals(value) Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsHealthCarePersonal", DbType:="Int")>
    Public Property col_IsHealthCarePersonal As Integer?
        Get
            Return _col_IsHealthCarePersonal
        End Get
        Set(value As Integer?)
            If Not _col_IsHealthCarePersonal.Equals(value) Then
                SendPropertyChanging()
                _col_IsHealthCarePersonal = value
                SendPropertyChanged("col_IsHealthCarePersonal")
            End If
        End Set
    End Property

    <Association(Name:="tbl_UserType_tbl_UserTypeTranslation", Storage:="_tbl_UserTypeTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_UserTypeTranslations As EntitySet(Of tbl_UserTypeTranslation)
        Get
            Return _tbl_UserTypeTranslations
        End Get
        Set(value As EntitySet(Of tbl_UserTypeTranslation))
            ' Replaces the existing set's contents rather than the field itself, which keeps the
            ' callbacks registered in the constructor.
            _tbl_UserTypeTranslations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_UserType_tbl_User", Storage:="_tbl_Users", ThisKey:="col_ID", OtherKey:="col_UserTypeID")>
    Public Property tbl_Users As EntitySet(Of tbl_User)
        Get
            Return _tbl_Users
        End Get
        Set(value As EntitySet(Of tbl_User))
            _tbl_Users.Assign(value)
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_UserTypeTranslations(entity As tbl_UserTypeTranslation)
        ' Raised on the parent first, so the tracker records it before the child's reference is
        ' switched to this type.
        SendPropertyChanging()
        entity.tbl_UserType = Me
    End Sub

    Private Sub detach_tbl_UserTypeTranslations(entity As tbl_UserTypeTranslation)
        SendPropertyChanging()
        ' Clears the child's back-reference when it is removed from the translations set.
        entity.tbl_UserType = Nothing
    End Sub

    Private Sub attach_tbl_Users(entity As tbl_User)
        SendPropertyChanging()
        ' Same wiring for user rows: adding a user to tbl_Users points that user's tbl_UserType at
        ' this instance.
        entity.tbl_UserType = Me
    End Sub

    Private Sub detach_tbl_Users(entity As tbl_User)
        SendPropertyChanging()
        entity.tbl_UserType = Nothing
    End Sub

End Class
