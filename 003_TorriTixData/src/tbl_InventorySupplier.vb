' Maps one supplier row of dbo.tbl_InventorySupplier for LINQ to SQL and keeps the row and its
' links in step. Each column setter does nothing when the value is unchanged. Otherwise it raises
' PropertyChanging, writes the field, then raises PropertyChanged, so a change tracker can copy
' the old state before the write. Three EntitySets hold child rows whose col_SupplierID matches
' col_ID, and the attach and detach callbacks wired in the constructor point each added or removed
' child at this supplier or at Nothing. The tbl_ZipCode reference and col_PostalCode share one
' key: setting the reference writes the key, while changing the key after the reference is loaded
' or assigned throws.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventorySupplier")> _
Partial Public Class tbl_InventorySupplier
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private _col_ID As Integer
	
	Private _col_Name As String
	
	Private _col_PurchasingUrl As String
	
	Private _col_PreferredSupplierStatus As Boolean
	
	Private _col_Address As String
	
	Private _col_PostalCode As System.Nullable(Of Integer)
	
	Private _col_Active As Boolean
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_ServiceKey As String
	
	Private _col_OldRefID As String
	
	Private _tbl_InventoryItemSuppliers As System.Data.Linq.EntitySet(Of tbl_InventoryItemSupplier)
	
	Private _tbl_InventoryPurchaseOrders As System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrder)
	
	Private _tbl_InventorySupplierContacts As System.Data.Linq.EntitySet(Of tbl_InventorySupplierContact)
	
	Private _tbl_ZipCode As System.Data.Linq.EntityRef(Of tbl_ZipCode)
	
    ''' <summary>
    ''' Built once and shared by every instance, since changing notifications carry only an empty
    ''' property name and no per-call data.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Gives EntityBase the identity key; on a new object it stays 0 until an insert reads the
    ''' generated value back into _col_ID through AutoSync.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

	#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
	#End Region
	
	''' <summary>
	''' Each EntitySet gets this object's attach and detach callbacks, so adding a child to a
	''' collection or removing one also sets or clears that child's supplier reference; OnCreated
	''' runs last so a partial implementation sees the sets ready.
	''' </summary>
	Public Sub New()
        MyBase.New
		Me._tbl_InventoryItemSuppliers = New System.Data.Linq.EntitySet(Of tbl_InventoryItemSupplier)(AddressOf Me.attach_tbl_InventoryItemSuppliers, AddressOf Me.detach_tbl_InventoryItemSuppliers)
		Me._tbl_InventoryPurchaseOrders = New System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrder)(AddressOf Me.attach_tbl_InventoryPurchaseOrders, AddressOf Me.detach_tbl_InventoryPurchaseOrders)
		Me._tbl_InventorySupplierContacts = New System.Data.Linq.EntitySet(Of tbl_InventorySupplierContact)(AddressOf Me.attach_tbl_InventorySupplierContacts, AddressOf Me.detach_tbl_InventorySupplierContacts)
		' EntityRef is a structure, so Nothing gives its default: no entity and
		' HasLoadedOrAssignedValue False, which lets col_PostalCode be set directly until a zip
		' code is loaded or assigned.
		Me._tbl_ZipCode = Nothing
		Me.OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Comparing first means assigning the current value raises no events, so the tracker
			' does not see the row as changed.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Name() As String
		Get
			Return Me._col_Name
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side and compares ordinally, so
			' Nothing and an empty string count as different, as do "abc" and "ABC".
			If (String.Equals(Me._col_Name, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Name = value
				Me.SendPropertyChanged("col_Name")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PurchasingUrl", DbType:="NVarChar(MAX)")>  _
	Public Property col_PurchasingUrl() As String
		Get
			Return Me._col_PurchasingUrl
		End Get
		Set
			If (String.Equals(Me._col_PurchasingUrl, value) = false) Then
				Me.SendPropertyChanging
				Me._col_PurchasingUrl = value
				Me.SendPropertyChanged("col_PurchasingUrl")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PreferredSupplierStatus", DbType:="Bit NOT NULL")>  _
	Public Property col_PreferredSupplierStatus() As Boolean
		Get
			Return Me._col_PreferredSupplierStatus
		End Get
		Set
			If ((Me._col_PreferredSupplierStatus = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_PreferredSupplierStatus = value
				Me.SendPropertyChanged("col_PreferredSupplierStatus")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(250)")>  _
	Public Property col_Address() As String
		Get
			Return Me._col_Address
		End Get
		Set
			If (String.Equals(Me._col_Address, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Address = value
				Me.SendPropertyChanged("col_Address")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PostalCode", DbType:="Int")>  _
	Public Property col_PostalCode() As System.Nullable(Of Integer)
		Get
			Return Me._col_PostalCode
		End Get
		Set
			' Nullable Equals treats two empty values as equal but Nothing and 0 as different, so
			' replacing a postal code of 0 with Nothing still counts as a change.
			If (Me._col_PostalCode.Equals(value) = false) Then
				' Once the zip code reference is loaded or assigned, the key may change only
				' through tbl_ZipCode, because a direct write here would leave the key and the
				' referenced entity disagreeing; it throws before any event is raised.
				If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_PostalCode = value
				Me.SendPropertyChanged("col_PostalCode")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Active", DbType:="Bit NOT NULL")>  _
	Public Property col_Active() As Boolean
		Get
			Return Me._col_Active
		End Get
		Set
			If ((Me._col_Active = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Active = value
				Me.SendPropertyChanged("col_Active")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ServiceKey", DbType:="NVarChar(200)")>  _
	Public Property col_ServiceKey() As String
		Get
			Return Me._col_ServiceKey
		End Get
		Set
			If (String.Equals(Me._col_ServiceKey, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ServiceKey = value
				Me.SendPropertyChanged("col_ServiceKey")
			End If
		End Set
	End Property
	
	''' <summary>
	''' NChar(10) is fixed-length, so values read from the database come back space-padded to ten
	''' characters and compare unequal to an unpadded string of the same text.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OldRefID", DbType:="NChar(10)")>  _
	Public Property col_OldRefID() As String
		Get
			Return Me._col_OldRefID
		End Get
		Set
			If (String.Equals(Me._col_OldRefID, value) = false) Then
				Me.SendPropertyChanging
				Me._col_OldRefID = value
				Me.SendPropertyChanged("col_OldRefID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventorySupplier_tbl_InventoryItemSupplier", Storage:="_tbl_InventoryItemSuppliers", ThisKey:="col_ID", OtherKey:="col_SupplierID")>  _
	Public Property tbl_InventoryItemSuppliers() As System.Data.Linq.EntitySet(Of tbl_InventoryItemSupplier)
		Get
			Return Me._tbl_InventoryItemSuppliers
		End Get
		Set
			' Assign replaces the contents of the existing set rather than swapping the instance,
			' so the callbacks wired in the constructor stay in place.
			Me._tbl_InventoryItemSuppliers.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventorySupplier_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryPurchaseOrders", ThisKey:="col_ID", OtherKey:="col_SupplierID")>  _
	Public Property tbl_InventoryPurchaseOrders() As System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrder)
		Get
			Return Me._tbl_InventoryPurchaseOrders
		End Get
		Set
			Me._tbl_InventoryPurchaseOrders.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventorySupplier_tbl_InventorySupplierContact", Storage:="_tbl_InventorySupplierContacts", ThisKey:="col_ID", OtherKey:="col_SupplierID")>  _
	Public Property tbl_InventorySupplierContacts() As System.Data.Linq.EntitySet(Of tbl_InventorySupplierContact)
		Get
			Return Me._tbl_InventorySupplierContacts
		End Get
		Set
			Me._tbl_InventorySupplierContacts.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_InventorySupplier", Storage:="_tbl_ZipCode", ThisKey:="col_PostalCode", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_ZipCode() As tbl_ZipCode
		Get
			Return Me._tbl_ZipCode.Entity
		End Get
		Set
			Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
			' Proceeds when the zip code differs, or when the reference has never been loaded or
			' assigned. Even a first assignment of Nothing therefore marks the reference assigned
			' and blocks later direct key edits.
			If ((object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					' The entity is cleared before this object is removed from the old zip code's
					' collection. If that removal sets this reference back to Nothing, the setter
					' then finds an equal value and an assigned reference and returns without
					' recursing.
					Me._tbl_ZipCode.Entity = Nothing
					previousValue.tbl_InventorySuppliers.Remove(Me)
				End If
				' Moving from zip code A to B: clear the entity, remove this object from A's
				' tbl_InventorySuppliers, store B, add this object to B's list, then copy B.col_ID
				' into the key.
				Me._tbl_ZipCode.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_InventorySuppliers.Add(Me)
					' Writes the backing field rather than col_PostalCode, whose setter would
					' throw now that the reference is assigned; no separate col_PostalCode
					' notification is raised.
					Me._col_PostalCode = value.col_ID
				Else
					' Clearing the reference leaves the nullable key empty, so the column holds
					' NULL.
					_col_PostalCode = Nothing
				End If
				Me.SendPropertyChanged("tbl_ZipCode")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raised before each field write. PropertyChangingEvent is the delegate VB generates behind
	''' the event and is Nothing when no one listens.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Creates fresh arguments on each call because the property name differs each time.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Called by the EntitySet when a child is added: it signals that this supplier is changing,
	''' then sets the child's back-reference so the child's own setter can update its supplier key.
	''' </summary>
	Private Sub attach_tbl_InventoryItemSuppliers(ByVal entity As tbl_InventoryItemSupplier)
		Me.SendPropertyChanging
		entity.tbl_InventorySupplier = Me
	End Sub
	
	''' <summary>
	''' Called by the EntitySet on removal; the child's reference is set to Nothing, the same path a
	''' direct assignment of Nothing would take.
	''' </summary>
	Private Sub detach_tbl_InventoryItemSuppliers(ByVal entity As tbl_InventoryItemSupplier)
		Me.SendPropertyChanging
		entity.tbl_InventorySupplier = Nothing
	End Sub
	
	''' <summary>
	''' Purchase orders follow the same attach pattern as item suppliers.
	''' </summary>
	Private Sub attach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
		Me.SendPropertyChanging
		entity.tbl_InventorySupplier = Me
	End Sub
	
	Private Sub detach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
		Me.SendPropertyChanging
		entity.tbl_InventorySupplier = Nothing
	End Sub
	
	''' <summary>
	''' For contacts, the setter in tbl_InventorySupplierContact copies this supplier's col_ID into
	''' the contact's col_SupplierID.
	''' </summary>
	Private Sub attach_tbl_InventorySupplierContacts(ByVal entity As tbl_InventorySupplierContact)
		Me.SendPropertyChanging
		entity.tbl_InventorySupplier = Me
	End Sub
	
	''' <summary>
	''' Detaching a contact sets its reference to Nothing, and its setter then stores 0 in
	''' col_SupplierID because that key is not nullable.
	''' </summary>
	Private Sub detach_tbl_InventorySupplierContacts(ByVal entity As tbl_InventorySupplierContact)
		Me.SendPropertyChanging
		entity.tbl_InventorySupplier = Nothing
	End Sub
End Class
