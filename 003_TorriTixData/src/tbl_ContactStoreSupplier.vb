' Maps a store supplier's contact entry as a LINQ to SQL entity with two foreign keys, one to a
' contact type and one to a supplier. Column setters raise PropertyChanging and then
' PropertyChanged only when the value actually differs, which gives the DataContext its change
' tracking. Each key has a matching EntityRef. The association setters keep key, reference and the
' parent's tbl_ContactStoreSuppliers collection consistent, and the key setters throw once the
' reference is in use. OnValidate stamps col_UserID from the current user for inserts and updates.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_ContactStoreSupplier")>
Public Class tbl_ContactStoreSupplier
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_ContactTypeID As Integer
    Private _col_SupplierID As Integer
    Private _col_UserID As Integer?
    Private _col_Comment As String
    Private _col_ContactValue As String
    ''' <summary>
    ''' Both references start as default structures, with no entity and not loaded or assigned; the
    ''' constructor resets them to that state explicitly.
    ''' </summary>
    Private _tbl_ContactType As EntityRef(Of tbl_ContactType)
    Private _tbl_StoreSupplier As EntityRef(Of tbl_StoreSupplier)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A single instance shared across all rows. Its empty name means the changing event never
    ''' identifies the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Yields col_ID, which stays 0 for an unsaved row until insert synchronises the identity
    ''' value.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' LINQ to SQL locates this method by its name and ChangeAction parameter and calls it for each
    ''' pending change during SubmitChanges. Delete and None match no case and leave the row
    ''' untouched.
    ''' </summary>
    Private Sub OnValidate(action As ChangeAction)
        Select Case action
            Case ChangeAction.Insert, ChangeAction.Update
                ' Overwrites any col_UserID the caller set. If the value from
                ' Torritix.Security.User.UserId equals the stored one, the setter sees no
                ' change and the column stays unmodified.
                col_UserID = Torritix.Security.User.UserId
        End Select
    End Sub

    Public Sub New()
        MyBase.New()
        Me._tbl_ContactType = CType(Nothing, EntityRef(Of tbl_ContactType))
        Me._tbl_StoreSupplier = CType(Nothing, EntityRef(Of tbl_StoreSupplier))
    End Sub

    ''' <summary>
    ''' The database assigns the identity on insert, and AutoSync.OnInsert then stores it straight
    ''' into _col_ID.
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

    <Column(Storage:="_col_ContactTypeID", DbType:="Int NOT NULL")>
    Public Property col_ContactTypeID() As Integer
        Get
            Return Me._col_ContactTypeID
        End Get
        Set(value As Integer)
            If Not (Me._col_ContactTypeID = value) Then
                ' The contact type key is frozen once _tbl_ContactType has been loaded or
                ' assigned. After that, change the type through tbl_ContactType, which also
                ' updates this field.
                If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ContactTypeID = value
                Me.SendPropertyChanged("col_ContactTypeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SupplierID", DbType:="Int NOT NULL")>
    Public Property col_SupplierID() As Integer
        Get
            Return Me._col_SupplierID
        End Get
        Set(value As Integer)
            If Not (Me._col_SupplierID = value) Then
                ' The same rule applies to the supplier key: once tbl_StoreSupplier is loaded or
                ' assigned, change the supplier only through that property.
                If Me._tbl_StoreSupplier.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SupplierID = value
                Me.SendPropertyChanged("col_SupplierID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer?)
            ' Nothing and a value compare as different here, so OnValidate replacing Nothing with
            ' a user id during submission raises both events at that point.
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column limits here are 200 characters for the comment and 100 for the contact value. Neither
    ''' setter checks length.
    ''' </summary>
    <Column(Storage:="_col_Comment", DbType:="NVarChar(200)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_Comment, value) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactValue", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_ContactValue() As String
        Get
            Return Me._col_ContactValue
        End Get
        Set(value As String)
            ' The comparison is ordinal, so changing only letter case marks the entity as
            ' modified.
            If Not String.Equals(Me._col_ContactValue, value) Then
                Me.SendPropertyChanging()
                Me._col_ContactValue = value
                Me.SendPropertyChanged("col_ContactValue")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactStoreSupplier", Storage:="_tbl_ContactType", ThisKey:="col_ContactTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ContactType() As tbl_ContactType
        Get
            Return Me._tbl_ContactType.Entity
        End Get
        Set(value As tbl_ContactType)
            Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
            ' A first assignment passes even with Nothing, which marks the reference as assigned
            ' and locks col_ContactTypeID from then on.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_ContactType.Entity = Nothing
                    ' Removes this row from the former type's tbl_ContactStoreSuppliers so it is
                    ' not listed under two types.
                    previousValue.tbl_ContactStoreSuppliers.Remove(Me)
                End If
                Me._tbl_ContactType.Entity = value
                If value IsNot Nothing Then
                    value.tbl_ContactStoreSuppliers.Add(Me)
                    ' Example: a type with col_ID 6 adds this row to its collection and sets
                    ' _col_ContactTypeID to 6 directly, without the locking setter.
                    Me._col_ContactTypeID = value.col_ID
                Else
                    ' With no type, the key falls back to 0, and the reference remains marked as
                    ' assigned.
                    Me._col_ContactTypeID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_ContactType")
            End If
        End Set
    End Property

    <Association(Name:="tbl_StoreSupplier_tbl_ContactStoreSupplier", Storage:="_tbl_StoreSupplier", ThisKey:="col_SupplierID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_StoreSupplier() As tbl_StoreSupplier
        Get
            Return Me._tbl_StoreSupplier.Entity
        End Get
        Set(value As tbl_StoreSupplier)
            Dim previousValue As tbl_StoreSupplier = Me._tbl_StoreSupplier.Entity
            ' The supplier reference follows the same pattern, so a first assignment always runs,
            ' even with Nothing.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_StoreSupplier.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_StoreSupplier.Entity = Nothing
                    previousValue.tbl_ContactStoreSuppliers.Remove(Me)
                End If
                Me._tbl_StoreSupplier.Entity = value
                If value IsNot Nothing Then
                    value.tbl_ContactStoreSuppliers.Add(Me)
                    ' Example: a supplier whose col_ID is 12 adds this row to its
                    ' tbl_ContactStoreSuppliers and sets _col_SupplierID to 12 without going
                    ' through col_SupplierID.
                    Me._col_SupplierID = value.col_ID
                Else
                    ' Detaching the supplier leaves the key at 0.
                    Me._col_SupplierID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_StoreSupplier")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' Raises the changing event only when a handler is attached, always passing the shared
        ' empty-name arguments.
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Each notification gets new arguments naming the changed property.
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
