' Maps one contact-address row to an object that LINQ to SQL can track and submit. Each column
' property stores its value in a private field. When the new value differs, the setter raises
' PropertyChanging before the write and PropertyChanged after it, which is how a DataContext
' notices the entity has changed. The contact type link is held twice, as the integer
' col_ContactTypeID and as the EntityRef _tbl_ContactType. The association setter keeps both in
' step and updates the type's tbl_ContactAddresses collection. The ID setter refuses changes once
' that reference is loaded or assigned.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="")>
Public Class tbl_ContactAddress
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_AddressID As Integer
    Private _col_UserID As Integer?
    Private _col_Comment As String
    Private _col_ContactValue As String
    Private _col_IsDefaultContactValue As Integer
    Private _col_IsSMSSendingError As Integer?
    Private _col_ISUsingSMS As Integer?
    Private _col_ContactTypeID As Integer
    ''' <summary>
    ''' Deferred link to the contact type row. As a default structure, its Entity is Nothing and
    ''' HasLoadedOrAssignedValue is False until a query loads it or the tbl_ContactType setter
    ''' assigns it.
    ''' </summary>
    Private _tbl_ContactType As EntityRef(Of tbl_ContactType)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared argument object with an empty property name is reused for every PropertyChanging
    ''' event of every instance, so handlers cannot tell from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the identity key. For a new row this is 0 until an insert is submitted and AutoSync
    ''' copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' Resetting to the default structure leaves the reference unloaded and unassigned, so
        ' col_ContactTypeID can still be set freely until the navigation property is used.
        Me._tbl_ContactType = CType(Nothing, EntityRef(Of tbl_ContactType))
    End Sub

    ''' <summary>
    ''' IsDbGenerated means the database supplies this value on insert, and AutoSync.OnInsert writes
    ''' it into the Storage field _col_ID rather than through this setter.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AddressID", DbType:="Int NOT NULL")>
    Public Property col_AddressID() As Integer
        Get
            Return Me._col_AddressID
        End Get
        Set(value As Integer)
            If Not (Me._col_AddressID = value) Then
                Me.SendPropertyChanging()
                Me._col_AddressID = value
                Me.SendPropertyChanged("col_AddressID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer?)
            ' Nullable Equals treats two Nothing values as equal, but treats Nothing and 0 as
            ' different, so moving between those two raises both events.
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally and
            ' case-sensitively. A change of case alone counts as a change, and so does Nothing
            ' versus an empty string.
            If Not String.Equals(Me._col_Comment, value) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The mapping declares the column not nullable, although the setter itself accepts Nothing.
    ''' </summary>
    <Column(Storage:="_col_ContactValue", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property col_ContactValue() As String
        Get
            Return Me._col_ContactValue
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_ContactValue, value) Then
                Me.SendPropertyChanging()
                Me._col_ContactValue = value
                Me.SendPropertyChanged("col_ContactValue")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsDefaultContactValue", DbType:="Int NOT NULL")>
    Public Property col_IsDefaultContactValue() As Integer
        Get
            Return Me._col_IsDefaultContactValue
        End Get
        Set(value As Integer)
            If Not (Me._col_IsDefaultContactValue = value) Then
                Me.SendPropertyChanging()
                Me._col_IsDefaultContactValue = value
                Me.SendPropertyChanged("col_IsDefaultContactValue")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSMSSendingError", DbType:="Int")>
    Public Property col_IsSMSSendingError() As Integer?
        Get
            Return Me._col_IsSMSSendingError
        End Get
        Set(value As Integer?)
            If Not Me._col_IsSMSSendingError.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_IsSMSSendingError = value
                Me.SendPropertyChanged("col_IsSMSSendingError")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ISUsingSMS", DbType:="Int")>
    Public Property col_ISUsingSMS() As Integer?
        Get
            Return Me._col_ISUsingSMS
        End Get
        Set(value As Integer?)
            If Not Me._col_ISUsingSMS.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_ISUsingSMS = value
                Me.SendPropertyChanged("col_ISUsingSMS")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactTypeID", DbType:="Int NOT NULL")>
    Public Property col_ContactTypeID() As Integer
        Get
            Return Me._col_ContactTypeID
        End Get
        Set(value As Integer)
            If Not (Me._col_ContactTypeID = value) Then
                ' Once the reference is loaded or assigned, the key can only change through
                ' tbl_ContactType, which keeps key and entity from disagreeing. On a new instance,
                ' either set this ID before touching the navigation property, or use only the
                ' navigation property.
                If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ContactTypeID = value
                Me.SendPropertyChanged("col_ContactTypeID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactAddress", Storage:="_tbl_ContactType", ThisKey:="col_ContactTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ContactType() As tbl_ContactType
        Get
            Return Me._tbl_ContactType.Entity
        End Get
        Set(value As tbl_ContactType)
            Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
            ' The second condition lets a first assignment through even when both sides are
            ' Nothing, so the reference becomes marked as assigned. Reassigning the same loaded
            ' entity does nothing.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_ContactType.Entity = Nothing
                    ' Unlinks this row from the previous type's collection before the new type
                    ' gets it, so the row is not left listed under both.
                    previousValue.tbl_ContactAddresses.Remove(Me)
                End If
                Me._tbl_ContactType.Entity = value
                If value IsNot Nothing Then
                    value.tbl_ContactAddresses.Add(Me)
                    ' The key field is written directly, which bypasses the col_ContactTypeID
                    ' setter and its exception, so no col_ContactTypeID event is raised. Example:
                    ' assigning a type whose col_ID is 4 moves this row into that type's
                    ' collection and sets the key to 4.
                    Me._col_ContactTypeID = value.col_ID
                Else
                    ' Clearing the reference sets the key to 0. The reference still counts as
                    ' assigned afterwards, so col_ContactTypeID stays locked.
                    Me._col_ContactTypeID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_ContactType")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field that Visual Basic generates for the
        ' event. The check skips raising the event when nothing has subscribed.
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            ' Unlike the changing notification, each call allocates fresh arguments carrying the
            ' property name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
