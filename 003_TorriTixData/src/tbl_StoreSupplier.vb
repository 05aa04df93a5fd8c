' Maps one row of dbo.tbl_StoreSupplier to a LINQ to SQL entity: scalar properties mirror the
' columns, five EntitySet collections hold the child rows whose supplier key matches col_ID, and
' one EntityRef holds the supplier's zip code. Each column setter that changes a value raises
' PropertyChanging before writing its field and PropertyChanged after, which is how a tracking
' DataContext learns what to update. The constructor wires each collection to attach and detach
' handlers, so adding or removing a child also sets or clears that child's supplier reference. The
' zip code is reachable both as the col_ZipCodeID key and as the tbl_ZipCode object; the object
' setter keeps the key in step, and the key setter refuses changes once the object is loaded or
' assigned. On insert and update, OnValidate stamps the row with the current user's id.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_StoreSupplier")>
Public Class tbl_StoreSupplier
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


	Private _col_ID As Integer

	Private _col_UserID As System.Nullable(Of Integer)

	Private _col_ZipCodeID As System.Nullable(Of Integer)

	Private _col_Address As String

	Private _col_Comment As String

	Private _col_DeliveredKey As System.Nullable(Of Integer)

	Private _col_Name As String

	Private _col_NumOfDeliveredLines As System.Nullable(Of Integer)

	Private _col_NumOfOrderedLines As System.Nullable(Of Integer)

	Private _col_OrderKey As System.Nullable(Of Integer)

	Private _col_DeliveryTerms As String
	Private _col_FreeFreightLimit As Decimal?
	Private _col_PaymentTerms As Integer?

	''' <summary>
	''' The five collection fields are created once in the constructor and never replaced; their
	''' property setters copy contents in with Assign, so the attach and detach callbacks stay
	''' wired.
	''' </summary>
	Private _tbl_ContactStoreSuppliers As EntitySet(Of tbl_ContactStoreSupplier)

	Private _tbl_SaleItems As EntitySet(Of tbl_SaleItem)

	Private _tbl_StoreOrders As EntitySet(Of tbl_StoreOrder)

	Private _tbl_StoreSupplierBarcodes As EntitySet(Of tbl_StoreSupplierBarcode)

	Private _tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)

	''' <summary>
	''' Holds the loaded or assigned zip code; col_ZipCodeID must agree with this entity's col_ID,
	''' which the tbl_ZipCode setter enforces.
	''' </summary>
	Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)

	''' <summary>
	''' Joins name, address and city with CRLF, e.g. name "North Depot", address "Main St 4" and
	''' city "Springfield" give three lines. A zip code must be assigned or loadable, because the
	''' city is read from tbl_ZipCode with no check for Nothing.
	''' </summary>
	Public ReadOnly Property SupplierNameAndAddress As String
		Get
			Return _col_Name + ControlChars.CrLf + _col_Address + ControlChars.CrLf + tbl_ZipCode.col_ZipCodeCity
		End Get
	End Property

	''' <summary>
	''' Before the first insert this returns 0, the Integer default, because the identity value is
	''' only read back by AutoSync after the row is inserted.
	''' </summary>
	Public Overrides Function GetID() As Integer
		Return (Me.col_ID)
	End Function

	''' <summary>
	''' LINQ to SQL finds a method with this name and ChangeAction parameter and calls it while
	''' submitting changes. Inserts and updates overwrite col_UserID with User.UserId, so any value
	''' set by callers is replaced; deletes are left unstamped.
	''' </summary>
	Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
		Select Case action
			Case Global.System.Data.Linq.ChangeAction.Insert, Global.System.Data.Linq.ChangeAction.Update
				col_UserID = User.UserId
		End Select
	End Sub

	''' <summary>
	''' Each EntitySet gets this entity's attach and detach handlers, so membership changes on the
	''' supplier side are mirrored on the child side.
	''' </summary>
	Public Sub New()
		MyBase.New
		Me._tbl_ContactStoreSuppliers = New EntitySet(Of tbl_ContactStoreSupplier)(AddressOf Me.attach_tbl_ContactStoreSuppliers, AddressOf Me.detach_tbl_ContactStoreSuppliers)
		Me._tbl_SaleItems = New EntitySet(Of tbl_SaleItem)(AddressOf Me.attach_tbl_SaleItems, AddressOf Me.detach_tbl_SaleItems)
		Me._tbl_StoreOrders = New EntitySet(Of tbl_StoreOrder)(AddressOf Me.attach_tbl_StoreOrders, AddressOf Me.detach_tbl_StoreOrders)
		Me._tbl_StoreSupplierBarcodes = New EntitySet(Of tbl_StoreSupplierBarcode)(AddressOf Me.attach_tbl_StoreSupplierBarcodes, AddressOf Me.detach_tbl_StoreSupplierBarcodes)
		Me._tbl_PriceJournals = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals, AddressOf Me.detach_tbl_PriceJournals)
		Me._tbl_ZipCode = New EntityRef(Of tbl_ZipCode)()
	End Sub

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>
	Public Property col_ID As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Assigning the same id raises no events and leaves the entity unchanged for the
			' tracker.
			If (Me._col_ID <> value) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
	Public Property col_UserID As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Nullable Equals treats Nothing as equal to Nothing, so setting Nothing over Nothing
			' raises no events, while Nothing to 5 does.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ZipCodeID", DbType:="Int")>
	Public Property col_ZipCodeID As System.Nullable(Of Integer)
		Get
			Return Me._col_ZipCodeID
		End Get
		Set
			' Setting the key to its current value is always allowed; only a real change is
			' checked against the reference.
			If (Me._col_ZipCodeID.Equals(value) = false) Then
				' Once tbl_ZipCode is loaded or assigned, the key can only change through that
				' property; changing it here would leave the key and object disagreeing, so the
				' library exception is thrown instead.
				If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ZipCodeID = value
				Me.SendPropertyChanged("col_ZipCodeID")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(50)")>
	Public Property col_Address As String
		Get
			Return Me._col_Address
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side, but Nothing and "" count as
			' different, so replacing Nothing with "" raises change events and marks the row
			' modified.
			If (String.Equals(Me._col_Address, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Address = value
				Me.SendPropertyChanged("col_Address")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
	Public Property col_Comment As String
		Get
			Return Me._col_Comment
		End Get
		Set
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveredKey", DbType:="Int")>
	Public Property col_DeliveredKey As System.Nullable(Of Integer)
		Get
			Return Me._col_DeliveredKey
		End Get
		Set
			If (Me._col_DeliveredKey.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_DeliveredKey = value
				Me.SendPropertyChanged("col_DeliveredKey")
			End If
		End Set
	End Property

	''' <summary>
	''' The column is NOT NULL, so a name must be set before the row is submitted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>
	Public Property col_Name As String
		Get
			Return Me._col_Name
		End Get
		Set
			If (String.Equals(Me._col_Name, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Name = value
				Me.SendPropertyChanged("col_Name")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumOfDeliveredLines", DbType:="Int")>
	Public Property col_NumOfDeliveredLines As System.Nullable(Of Integer)
		Get
			Return Me._col_NumOfDeliveredLines
		End Get
		Set
			If (Me._col_NumOfDeliveredLines.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_NumOfDeliveredLines = value
				Me.SendPropertyChanged("col_NumOfDeliveredLines")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumOfOrderedLines", DbType:="Int")>
	Public Property col_NumOfOrderedLines As System.Nullable(Of Integer)
		Get
			Return Me._col_NumOfOrderedLines
		End Get
		Set
			If (Me._col_NumOfOrderedLines.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_NumOfOrderedLines = value
				Me.SendPropertyChanged("col_NumOfOrderedLines")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OrderKey", DbType:="Int")>
	Public Property col_OrderKey As System.Nullable(Of Integer)
		Get
			Return Me._col_OrderKey
		End Get
		Set
			If (Me._col_OrderKey.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_OrderKey = value
				Me.SendPropertyChanged("col_OrderKey")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveryTerms", DbType:="NVarChar(150)")>
	Public Property col_DeliveryTerms As String
		Get
			Return Me._col_DeliveryTerms
		End Get
		Set
			If Not (String.Equals(Me._col_DeliveryTerms, value)) Then
				Me.SendPropertyChanging
				Me._col_DeliveryTerms = value
				Me.SendPropertyChanged("col_DeliveryTerms")
			End If
		End Set
	End Property

	''' <summary>
	''' Money columns map to Decimal; Nothing means the column holds null.
	''' </summary>
	<Column(Storage:="_col_FreeFreightLimit", DbType:="Money")>
	Public Property col_FreeFreightLimit As Decimal?
		Get
			Return Me._col_FreeFreightLimit
		End Get
		Set
			If (Me._col_FreeFreightLimit.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._col_FreeFreightLimit = value
				Me.SendPropertyChanged("col_FreeFreightLimit")
			End If
		End Set
	End Property

	<Column(Storage:="_col_PaymentTerms", DbType:="Int")>
	Public Property col_PaymentTerms As Integer?
		Get
			Return Me._col_PaymentTerms
		End Get
		Set
			If (Me._col_PaymentTerms.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._col_PaymentTerms = value
				Me.SendPropertyChanged("col_PaymentTerms")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_ContactStoreSupplier", Storage:="_tbl_ContactStoreSuppliers", ThisKey:="col_ID", OtherKey:="col_SupplierID")>
	Public Property tbl_ContactStoreSuppliers As EntitySet(Of tbl_ContactStoreSupplier)
		Get
			Return Me._tbl_ContactStoreSuppliers
		End Get
		Set
			' Assign replaces the contents of the existing set, not the set itself, so each added
			' child goes through attach_tbl_ContactStoreSuppliers.
			Me._tbl_ContactStoreSuppliers.Assign(value)
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_SaleItem", Storage:="_tbl_SaleItems", ThisKey:="col_ID", OtherKey:="col_SupplierID")>
	Public Property tbl_SaleItems As EntitySet(Of tbl_SaleItem)
		Get
			Return Me._tbl_SaleItems
		End Get
		Set
			Me._tbl_SaleItems.Assign(value)
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_StoreOrder", Storage:="_tbl_StoreOrders", ThisKey:="col_ID", OtherKey:="col_StoreSupplierID")>
	Public Property tbl_StoreOrders As EntitySet(Of tbl_StoreOrder)
		Get
			Return Me._tbl_StoreOrders
		End Get
		Set
			Me._tbl_StoreOrders.Assign(value)
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_StoreSupplierBarcode", Storage:="_tbl_StoreSupplierBarcodes", ThisKey:="col_ID", OtherKey:="col_StoreSupplierID")>
	Public Property tbl_StoreSupplierBarcodes As EntitySet(Of tbl_StoreSupplierBarcode)
		Get
			Return Me._tbl_StoreSupplierBarcodes
		End Get
		Set
			Me._tbl_StoreSupplierBarcodes.Assign(value)
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_SupplierID")>
	Public Property tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)
		Get
			Return Me._tbl_PriceJournals
		End Get
		Set
			Me._tbl_PriceJournals.Assign(value)
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_StoreSupplier", Storage:="_tbl_ZipCode", ThisKey:="col_ZipCodeID", OtherKey:="col_ID", IsForeignKey:=true)>
	Public Property tbl_ZipCode As tbl_ZipCode
		Get
			Return Me._tbl_ZipCode.Entity
		End Get
		Set
			Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
			' The second test lets the first assignment proceed even when both old and new are
			' Nothing, which marks the reference as assigned.
			If ((Object.Equals(previousValue, value) = false) _
						OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' Entity is cleared before removing this supplier from the old zip code's
				' collection, so any reverse call that sets this property to Nothing finds Nothing
				' already assigned and does nothing.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_ZipCode.Entity = Nothing
					previousValue.tbl_StoreSuppliers.Remove(Me)
				End If
				' The new entity is stored before being added to the zip code's collection, so a
				' reverse call assigning it back finds an equal value and stops there.
				Me._tbl_ZipCode.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_StoreSuppliers.Add(Me)
					' The key field is written directly rather than through col_ZipCodeID, whose
					' setter would throw now that a reference is assigned; assigning Nothing
					' clears the key.
					Me._col_ZipCodeID = value.col_ID
				Else
					Me._col_ZipCodeID = CType(Nothing, System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_ZipCode")
			End If
		End Set
	End Property

	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' One shared instance with an empty name serves every changing notification, since the tracker
	''' only needs to know that some value is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

	''' <summary>
	''' Raised before any field is written, so a tracking DataContext can record the original values
	''' while they are still intact.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing) _
					= True) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' A new args object is made per call because each carries the changed property's name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing) _
					= True) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub

#Region "Attachement handlers"

	''' <summary>
	''' Runs when an entity is added to tbl_ContactStoreSuppliers; raising PropertyChanging on this
	''' supplier lets the tracker see it as touched, then the child's back reference is pointed
	''' here.
	''' </summary>
	Private Sub attach_tbl_ContactStoreSuppliers(ByVal entity As tbl_ContactStoreSupplier)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Me
	End Sub

	''' <summary>
	''' Runs on removal from the collection; the child's supplier reference is set to Nothing, which
	''' leaves its supplier key to be handled by its own property.
	''' </summary>
	Private Sub detach_tbl_ContactStoreSuppliers(ByVal entity As tbl_ContactStoreSupplier)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Nothing
	End Sub

	''' <summary>
	''' Same pattern as the contact handlers, applied to sale items added to tbl_SaleItems.
	''' </summary>
	Private Sub attach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Me
	End Sub

	Private Sub detach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Nothing
	End Sub

	''' <summary>
	''' Store orders link by col_StoreSupplierID instead of col_SupplierID, but attach and detach
	''' work the same way.
	''' </summary>
	Private Sub attach_tbl_StoreOrders(ByVal entity As tbl_StoreOrder)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Me
	End Sub

	Private Sub detach_tbl_StoreOrders(ByVal entity As tbl_StoreOrder)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Nothing
	End Sub

	''' <summary>
	''' Barcodes also link by col_StoreSupplierID; the handler only sets the child's back reference.
	''' </summary>
	Private Sub attach_tbl_StoreSupplierBarcodes(ByVal entity As tbl_StoreSupplierBarcode)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Me
	End Sub

	Private Sub detach_tbl_StoreSupplierBarcodes(ByVal entity As tbl_StoreSupplierBarcode)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Nothing
	End Sub

	Private Sub attach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Me
	End Sub

	''' <summary>
	''' Removing a price journal from tbl_PriceJournals sets its supplier reference to Nothing
	''' through this handler.
	''' </summary>
	Private Sub detach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
		Me.SendPropertyChanging
		entity.tbl_StoreSupplier = Nothing
	End Sub

#End Region
End Class
