' Maps one row of dbo.tbl_ContactUser to an object that LINQ to SQL can load, track and save. Each
' column property stores into a private field and raises PropertyChanging before and
' PropertyChanged after a real change, so the change tracker sees the row as edited. Writing an
' equal value raises nothing. Two foreign-key pairs tie the row to a contact type and a user. In
' each pair the integer key column and the EntityRef association must agree, and the association
' setters also keep the parent's tbl_ContactUsers collection in step. When called for an insert or
' update, ContextOnSubmit stamps col_UserID from User.UserId.
Imports Torritix.Security
Imports System.Data
Imports System.Data.Linq.Mapping

Imports System.ComponentModel
Imports System.Data.Linq

<Table(Name:="dbo.tbl_ContactUser")>
Public Class tbl_ContactUser
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' One shared argument object with an empty property name is passed for every PropertyChanging
    ''' event of every instance, so handlers cannot learn from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Only Insert and Update touch the row; any other action, such as Delete, leaves it as it is.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, changeAction As ChangeAction)
        Select Case changeAction
            Case ChangeAction.Insert, ChangeAction.Update ' Set User_ID column allways

                ' Any value a caller put in col_UserID is replaced here. Going through the
                ' property rather than the field raises the change events, so the tracker sees the
                ' new value.
                Me.col_UserID = User.UserId
        End Select
    End Sub

    ''' <summary>
    ''' Returns the identity key, which stays 0 (the Integer default) for a new row until the insert
    ''' writes back the generated value.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

#Region "Properties"

    Private _col_ID As Integer

    Private _col_RefUserID As Integer

    Private _col_ContactTypeID As Integer

    Private _col_ContactValue As String

    Private _col_Comment As String

    Private _col_IsSMSSendingError As Global.System.Nullable(Of Integer)

    Private _col_IsUsingSMS As Global.System.Nullable(Of Integer)

    Private _col_UserID As Global.System.Nullable(Of Integer)

    ''' <summary>
    ''' Holds the loaded or assigned contact type. While it has a value, col_ContactTypeID must
    ''' equal its col_ID.
    ''' </summary>
    Private _tbl_ContactType As EntityRef(Of tbl_ContactType)

    Private _tbl_User As EntityRef(Of tbl_User)

    ''' <summary>
    ''' Both references start with no loaded or assigned value, which lets the key columns be set
    ''' directly before any association is touched.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_ContactType = Nothing
        Me._tbl_User = Nothing
    End Sub


    ''' <summary>
    ''' The database generates the key, and AutoSync.OnInsert makes LINQ to SQL copy the generated
    ''' value back into this property after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefUserID", DbType:="Int NOT NULL")>
    Public Property col_RefUserID() As Integer
        Get
            Return Me._col_RefUserID
        End Get
        Set(value As Integer)
            If ((Me._col_RefUserID = value) = False) Then
                ' Once the user association has been loaded or assigned, changing the raw key
                ' would make the key and the reference disagree, so it is refused; change tbl_User
                ' instead.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RefUserID = value
                Me.SendPropertyChanged("col_RefUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactTypeID", DbType:="Int NOT NULL")>
    Public Property col_ContactTypeID() As Integer
        Get
            Return Me._col_ContactTypeID
        End Get
        Set(value As Integer)
            If ((Me._col_ContactTypeID = value) = False) Then
                ' This is the same guard as for col_RefUserID, here for the contact type
                ' association.
                If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ContactTypeID = value
                Me.SendPropertyChanged("col_ContactTypeID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactValue", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_ContactValue() As String
        Get
            Return Me._col_ContactValue
        End Get
        Set(value As String)
            ' The shared String.Equals treats two Nothing values as equal and does not throw on
            ' Nothing. Clearing an already empty value therefore raises no events. The comparison
            ' is case-sensitive, so "a" to "A" counts as a change.
            If (String.Equals(Me._col_ContactValue, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ContactValue = value
                Me.SendPropertyChanged("col_ContactValue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(200)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsSMSSendingError", DbType:="Int")>
    Public Property col_IsSMSSendingError() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_IsSMSSendingError
        End Get
        Set(value As Global.System.Nullable(Of Integer))
            ' Nullable Equals compares both HasValue and the value, so Nothing to Nothing, or 1 to
            ' 1, is no change and raises nothing.
            If (Me._col_IsSMSSendingError.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSMSSendingError = value
                Me.SendPropertyChanged("col_IsSMSSendingError")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingSMS", DbType:="Int")>
    Public Property col_IsUsingSMS() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_IsUsingSMS
        End Get
        Set(value As Global.System.Nullable(Of Integer))
            If (Me._col_IsUsingSMS.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsUsingSMS = value
                Me.SendPropertyChanged("col_IsUsingSMS")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Global.System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ContactType_tbl_ContactUser", Storage:="_tbl_ContactType", ThisKey:="col_ContactTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ContactType() As tbl_ContactType
        Get
            Return Me._tbl_ContactType.Entity
        End Get
        Set(value As tbl_ContactType)
            Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
            ' The second test lets the first assignment run even when the value equals the current
            ' one. For example, setting Nothing on a never-loaded reference still marks it
            ' assigned and writes 0 to the key.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ContactType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    ' The reference is cleared before the old parent's collection drops this row.
                    ' Any call back into this setter from that collection then sees Nothing as the
                    ' previous value and does not repeat the removal.
                    Me._tbl_ContactType.Entity = Nothing
                    previousValue.tbl_ContactUsers.Remove(Me)
                End If
                Me._tbl_ContactType.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_ContactUsers.Add(Me)
                    ' This writes the field directly. The col_ContactTypeID setter would throw
                    ' here, because the reference now has an assigned value.
                    Me._col_ContactTypeID = value.col_ID
                Else
                    ' With no parent the key falls back to 0, since the NOT NULL column cannot
                    ' hold a null.
                    Me._col_ContactTypeID = 0
                End If
                Me.SendPropertyChanged("tbl_ContactType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_ContactUser", Storage:="_tbl_User", ThisKey:="col_RefUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            ' Follows the same steps as tbl_ContactType, keeping col_RefUserID and the user's
            ' tbl_ContactUsers collection in step with the reference.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_ContactUsers.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_ContactUsers.Add(Me)
                    Me._col_RefUserID = value.col_ID
                Else
                    Me._col_RefUserID = 0
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

#End Region 'Properties

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises only when a handler is attached; PropertyChangingEvent is the hidden field Visual
    ''' Basic creates for the event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument object carries the property name each time, unlike the shared one sent before
    ''' a change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


End Class
