' Maps one inventory location row for LINQ to SQL and adds tree logic on top of the mapped
' columns. Locations form a tree through col_ParentID and the tbl_InventoryLocation reference. The
' hand-written part walks that parent chain to build path strings, find the root location, test
' branch membership and total the movement value. The mapped part holds the column fields and the
' EntityRef/EntitySet associations, whose setters and attach/detach callbacks keep both ends of
' each relation and their key columns in step and raise change notifications. On insert or update,
' OnSaving copies the root found by the walk into tbl_InventoryLocationTop, which also sets
' col_TopLevelLocationID.
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.Data.Linq
Imports System.Collections.Generic
Imports System.ComponentModel

Partial Public Class tbl_InventoryLocation



	''' <summary>
	''' Returns the identity key; for a new, unsubmitted entity this is 0 until AutoSync.OnInsert
	''' copies the generated value back after the insert.
	''' </summary>
	Public Overrides Function GetID() As Integer

		Return col_ID
	End Function

    ''' <summary>
    ''' Has no ColumnAttribute, so LINQ to SQL does not map it; the flag lives only on this
    ''' in-memory instance.
    ''' </summary>
    Public Property Checked() As Boolean

    ''' <summary>
    ''' Builds a root-first, slash-separated path of names; for root "Main", child "Shelf A" and
    ''' this "Bin 3" it returns "Main/Shelf A/Bin 3", and a location with no parent returns only its
    ''' own col_Name.
    ''' </summary>
    Public ReadOnly Property col_LocationPath As String
        Get
            Dim strPath As String = col_Name
            ' Each step reads tbl_InventoryLocation, which LINQ to SQL may load from the database on first access.
            Dim ParentLocation As tbl_InventoryLocation = Me.tbl_InventoryLocation
            ' The walk ends only at a location whose tbl_InventoryLocation is Nothing.
            Do
                If ParentLocation Is Nothing Then
                    Exit Do
                End If
                ' Prepending, not appending, puts each higher ancestor further left, so the root
                ' ends up first.
                strPath = ParentLocation.col_Name & "/" & strPath
                ParentLocation = ParentLocation.tbl_InventoryLocation
            Loop
            Return strPath
        End Get
    End Property

    ''' <summary>
    ''' Runs the same parent walk as col_LocationPath and then prefixes only this location's own
    ''' key; with col_ID 42 the example above becomes "ID: 42 - Main/Shelf A/Bin 3". An unsaved
    ''' location shows "ID: 0".
    ''' </summary>
    Public ReadOnly Property col_LocationPathWithID As String
        Get
            Dim strPath As String = col_Name
            Dim ParentLocation As tbl_InventoryLocation = Me.tbl_InventoryLocation
            Do
                If ParentLocation Is Nothing Then
                    Exit Do
                End If
                strPath = ParentLocation.col_Name & "/" & strPath
                ParentLocation = ParentLocation.tbl_InventoryLocation
            Loop
            Return "ID: " & col_ID.ToString & " - " & strPath
        End Get
    End Property


    ''' <summary>
    ''' Totals quantity times unit cost over the movements linked to this location only; child
    ''' locations are not included. Movements of +10 and -4, both at 2.50, give 25 - 10 = 15. The
    ''' Sum runs in memory over the EntitySet, which LINQ to SQL may first load from the database.
    ''' </summary>
    Public ReadOnly Property LocationValue() As Decimal
        Get
            If Me.tbl_InventoryMovements.Any Then
                ' col_Movement is converted to Decimal before the multiply so the product is
                ' computed in Decimal.
                Return Me.tbl_InventoryMovements.Sum(Function(m) CDec(m.col_Movement) * m.col_UnitCost)
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Recurses up the parent chain to the root and returns its key; for Bin(7) under Shelf(4)
    ''' under Main(1) it returns 1, and a root returns its own col_ID.
    ''' </summary>
    Public ReadOnly Property TopParentLocationID() As Integer
        Get
            If tbl_InventoryLocation Is Nothing Then
                Return col_ID
            Else
                Return tbl_InventoryLocation.TopParentLocationID
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same recursion as TopParentLocationID but returns the root entity itself; OnSaving uses it
    ''' to fill tbl_InventoryLocationTop.
    ''' </summary>
    Public ReadOnly Property TopParentLocationEntity() As tbl_InventoryLocation
        Get
            If tbl_InventoryLocation Is Nothing Then
                Return Me
            Else
                Return tbl_InventoryLocation.TopParentLocationEntity
            End If
        End Get
    End Property

    Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, changeAction As ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)

    End Sub

    ''' <summary>
    ''' Runs the base handling first, then on insert or update stores the root found by walking the
    ''' parents; deletes are left alone.
    ''' </summary>
    Public Overrides Sub OnSaving(changeAction As ChangeAction)
        MyBase.OnSaving(changeAction)

        Select Case changeAction
            Case ChangeAction.Insert, ChangeAction.Update
                ' A root location is skipped, so its own top reference is left as it already is.
                If tbl_InventoryLocation IsNot Nothing Then
                    ' Assigning through the association instead of col_TopLevelLocationID avoids
                    ' the ForeignKeyReferenceAlreadyHasValueException that the column setter
                    ' throws once the reference is loaded. The association setter also registers
                    ' this location in the root's tbl_InventoryLocations1 and copies the root's
                    ' col_ID into the key.
                    tbl_InventoryLocationTop = TopParentLocationEntity
                End If

        End Select

    End Sub


    ''' <summary>
    ''' Default indexed property: location(4) is True when this location is 4 or when 4 is reached
    ''' by climbing through parents that all have col_IsStorage True. For Bin(7) under storage
    ''' Shelf(4) under non-storage Main(1): (7) and (4) give True, but (1) gives False, because the
    ''' climb stops at Main's non-storage flag before Main's ID is compared. This location's own
    ''' col_IsStorage is never checked.
    ''' </summary>
    Default Public ReadOnly Property IsPartOfBranchID(pParent As Integer) As Boolean
        Get
            If _col_ID = pParent Then
                Return True
            Else
                ' A missing parent or a non-storage parent ends the search with False, even if
                ' pParent lies further up the chain.
                If tbl_InventoryLocation Is Nothing OrElse tbl_InventoryLocation.col_IsStorage = False Then
                    Return False
                Else
                    If tbl_InventoryLocation.col_ID = pParent Then
                        Return True
                    Else
                        ' The recursion applies the same rules from the parent, so each further
                        ' ancestor must also be marked as storage for the climb to continue.
                        Return tbl_InventoryLocation.IsPartOfBranchID(pParent)
                    End If
                End If
            End If
        End Get
    End Property

End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryLocation")>  _
Partial Public Class tbl_InventoryLocation : Inherits EntityBase : Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	''' <summary>
	''' One shared instance with an empty property name is reused for every PropertyChanging event,
	''' so handlers are not told which property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	Private _col_ID As Integer
	
	''' <summary>
	''' Nothing marks a root location; every parent walk above stops here.
	''' </summary>
	Private _col_ParentID As Global.System.Nullable(Of Integer)
	
	Private _col_Name As String
	
	Private _col_Description As String
	
	Private _col_Active As Boolean
	
	Private _col_IsStorage As Boolean
	
	Private _col_Address As String
	
	Private _col_PostalCodeID As Global.System.Nullable(Of Integer)
	
	Private _col_AccountClientID As Integer
	
	''' <summary>
	''' Filled through tbl_InventoryLocationTop by OnSaving for locations that have a parent.
	''' </summary>
	Private _col_TopLevelLocationID As Global.System.Nullable(Of Integer)
	
	Private _tbl_InventoryUnitLocationDefaultLevels As EntitySet(Of tbl_InventoryUnitLocationDefaultLevel)
	
	Private _tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement)
	
	Private _tbl_InventoryPurchaseOrders As EntitySet(Of tbl_InventoryPurchaseOrder)
	
	Private _tbl_InventoryStockLevels As EntitySet(Of tbl_InventoryStockLevel)
	
	''' <summary>
	''' Children found by col_ParentID, the inverse of tbl_InventoryLocation.
	''' </summary>
	Private _tbl_InventoryLocations As EntitySet(Of tbl_InventoryLocation)
	
	''' <summary>
	''' Locations whose col_TopLevelLocationID points here, the inverse of tbl_InventoryLocationTop.
	''' </summary>
	Private _tbl_InventoryLocations1 As EntitySet(Of tbl_InventoryLocation)
	
	Private _tbl_InventoryUnitLocalPermissions As EntitySet(Of tbl_InventoryUnitLocalPermission)
	
	Private _tbl_InventoryUnitLocalPermissions1 As EntitySet(Of tbl_InventoryUnitLocalPermission)
	
	Private _tbl_InventoryClinicPermissions As EntitySet(Of tbl_InventoryClinicPermission)
	
	Private _tbl_InventoryStockCounts As EntitySet(Of tbl_InventoryStockCount)
	
	Private _tbl_InventoryStockCountItems As EntitySet(Of tbl_InventoryStockCountItem)
	
	Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
	
	Private _tbl_InventoryLocation As EntityRef(Of tbl_InventoryLocation)
	
	Private _tbl_InventoryLocationTop As EntityRef(Of tbl_InventoryLocation)
	
	Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)

    ''' <summary>
    ''' Each EntitySet is given this instance's attach and detach callbacks, so adding a child to a
    ''' collection also sets the child's back reference and key. The EntityRef fields are
    ''' structures, so assigning Nothing resets them to their defaults with nothing loaded or
    ''' assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _tbl_InventoryUnitLocationDefaultLevels = New EntitySet(Of tbl_InventoryUnitLocationDefaultLevel)(AddressOf Me.attach_tbl_InventoryUnitLocationDefaultLevels, AddressOf Me.detach_tbl_InventoryUnitLocationDefaultLevels)
        _tbl_InventoryMovements = New EntitySet(Of tbl_InventoryMovement)(AddressOf Me.attach_tbl_InventoryMovements, AddressOf Me.detach_tbl_InventoryMovements)
        _tbl_InventoryPurchaseOrders = New EntitySet(Of tbl_InventoryPurchaseOrder)(AddressOf Me.attach_tbl_InventoryPurchaseOrders, AddressOf Me.detach_tbl_InventoryPurchaseOrders)
        _tbl_InventoryStockLevels = New EntitySet(Of tbl_InventoryStockLevel)(AddressOf Me.attach_tbl_InventoryStockLevels, AddressOf Me.detach_tbl_InventoryStockLevels)
        _tbl_InventoryLocations = New EntitySet(Of tbl_InventoryLocation)(AddressOf Me.attach_tbl_InventoryLocations, AddressOf Me.detach_tbl_InventoryLocations)
        _tbl_InventoryLocations1 = New EntitySet(Of tbl_InventoryLocation)(AddressOf Me.attach_tbl_InventoryLocations1, AddressOf Me.detach_tbl_InventoryLocations1)
        _tbl_InventoryUnitLocalPermissions = New EntitySet(Of tbl_InventoryUnitLocalPermission)(AddressOf Me.attach_tbl_InventoryUnitLocalPermissions, AddressOf Me.detach_tbl_InventoryUnitLocalPermissions)
        _tbl_InventoryUnitLocalPermissions1 = New EntitySet(Of tbl_InventoryUnitLocalPermission)(AddressOf Me.attach_tbl_InventoryUnitLocalPermissions1, AddressOf Me.detach_tbl_InventoryUnitLocalPermissions1)
        _tbl_InventoryClinicPermissions = New EntitySet(Of tbl_InventoryClinicPermission)(AddressOf Me.attach_tbl_InventoryClinicPermissions, AddressOf Me.detach_tbl_InventoryClinicPermissions)
        _tbl_InventoryStockCounts = New EntitySet(Of tbl_InventoryStockCount)(AddressOf Me.attach_tbl_InventoryStockCounts, AddressOf Me.detach_tbl_InventoryStockCounts)
        _tbl_InventoryStockCountItems = New EntitySet(Of tbl_InventoryStockCountItem)(AddressOf Me.attach_tbl_InventoryStockCountItems, AddressOf Me.detach_tbl_InventoryStockCountItems)
        _tbl_AccountClient = Nothing
        _tbl_InventoryLocation = Nothing
        _tbl_InventoryLocationTop = Nothing
        _tbl_ZipCode = Nothing
    End Sub

	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged


	''' <summary>
	''' The database generates this value; AutoSync.OnInsert writes it back into the entity after an
	''' insert.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Equal values skip both notifications, so the change tracker never sees an unchanged
			' write as a change.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Foreign key behind tbl_InventoryLocation. Once tbl_InventoryLocation has been loaded or assigned this setter throws, so a parent
	''' is changed through tbl_InventoryLocation.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ParentID", DbType:="Int")>  _
	Public Property col_ParentID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_ParentID
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal, so setting Nothing on a root is
			' a no-op.
			If (Me._col_ParentID.Equals(value) = false) Then
				If (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = true) Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ParentID = value
				Me.SendPropertyChanged("col_ParentID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' NOT NULL in the database; the path properties concatenate this name directly.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Name() As String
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(300)")>  _
	Public Property col_Description() As String
		Get
			Return Me._col_Description
		End Get
		Set
			If (String.Equals(Me._col_Description, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Description = value
				Me.SendPropertyChanged("col_Description")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsStorage", DbType:="Bit NOT NULL")>  _
	Public Property col_IsStorage() As Boolean
		Get
			Return Me._col_IsStorage
		End Get
		Set
			If ((Me._col_IsStorage = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsStorage = value
				Me.SendPropertyChanged("col_IsStorage")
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
	
	''' <summary>
	''' Follows the same rule as col_ParentID: once tbl_ZipCode is loaded or assigned, this key can
	''' only change through that reference.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PostalCodeID", DbType:="Int")>  _
	Public Property col_PostalCodeID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_PostalCodeID
		End Get
		Set
			If (Me._col_PostalCodeID.Equals(value) = false) Then
				If (Me._tbl_ZipCode.HasLoadedOrAssignedValue = true) Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_PostalCodeID = value
				Me.SendPropertyChanged("col_PostalCodeID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same guard against tbl_AccountClient; because the column is a non-nullable Integer, clearing
	''' the reference stores 0 here.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>  _
	Public Property col_AccountClientID() As Integer
		Get
			Return Me._col_AccountClientID
		End Get
		Set
			If ((Me._col_AccountClientID = value)  _
						= false) Then
				If (Me._tbl_AccountClient.HasLoadedOrAssignedValue = true) Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_AccountClientID = value
				Me.SendPropertyChanged("col_AccountClientID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same guard against tbl_InventoryLocationTop; OnSaving changes this key through the
	''' association instead.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TopLevelLocationID", DbType:="Int")>  _
	Public Property col_TopLevelLocationID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_TopLevelLocationID
		End Get
		Set
			If (Me._col_TopLevelLocationID.Equals(value) = false) Then
				If (Me._tbl_InventoryLocationTop.HasLoadedOrAssignedValue = true) Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_TopLevelLocationID = value
				Me.SendPropertyChanged("col_TopLevelLocationID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Assigning a collection calls Assign, which replaces the contents; each item added or removed
	''' passes through the attach or detach callback.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryUnitLocationDefaultLevel", Storage:="_tbl_InventoryUnitLocationDefaultLevels", ThisKey:="col_ID", OtherKey:="col_InventoryLocationID")>  _
	Public Property tbl_InventoryUnitLocationDefaultLevels() As EntitySet(Of tbl_InventoryUnitLocationDefaultLevel)
		Get
			Return Me._tbl_InventoryUnitLocationDefaultLevels
		End Get
		Set
			Me._tbl_InventoryUnitLocationDefaultLevels.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_InventoryLocationID")>  _
	Public Property tbl_InventoryMovements() As EntitySet(Of tbl_InventoryMovement)
		Get
			Return Me._tbl_InventoryMovements
		End Get
		Set
			Me._tbl_InventoryMovements.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryPurchaseOrders", ThisKey:="col_ID", OtherKey:="col_LocationDestinationID")>  _
	Public Property tbl_InventoryPurchaseOrders() As EntitySet(Of tbl_InventoryPurchaseOrder)
		Get
			Return Me._tbl_InventoryPurchaseOrders
		End Get
		Set
			Me._tbl_InventoryPurchaseOrders.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryStockLevel", Storage:="_tbl_InventoryStockLevels", ThisKey:="col_ID", OtherKey:="col_InventoryLocationID")>  _
	Public Property tbl_InventoryStockLevels() As EntitySet(Of tbl_InventoryStockLevel)
		Get
			Return Me._tbl_InventoryStockLevels
		End Get
		Set
			Me._tbl_InventoryStockLevels.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Direct children, joined from this col_ID to their col_ParentID.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryLocation", Storage:="_tbl_InventoryLocations", ThisKey:="col_ID", OtherKey:="col_ParentID")>  _
	Public Property tbl_InventoryLocations() As EntitySet(Of tbl_InventoryLocation)
		Get
			Return Me._tbl_InventoryLocations
		End Get
		Set
			Me._tbl_InventoryLocations.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Every location that names this one as its top level, joined on col_TopLevelLocationID.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryLocation1", Storage:="_tbl_InventoryLocations1", ThisKey:="col_ID", OtherKey:="col_TopLevelLocationID")>  _
	Public Property tbl_InventoryLocations1() As EntitySet(Of tbl_InventoryLocation)
		Get
			Return Me._tbl_InventoryLocations1
		End Get
		Set
			Me._tbl_InventoryLocations1.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Permissions that name this location on their outgoing side, joined on
	''' col_InventoryStorageOutID.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryUnitLocalPermission", Storage:="_tbl_InventoryUnitLocalPermissions", ThisKey:="col_ID", OtherKey:="col_InventoryStorageOutID")>  _
	Public Property tbl_InventoryUnitLocalPermissions() As EntitySet(Of tbl_InventoryUnitLocalPermission)
		Get
			Return Me._tbl_InventoryUnitLocalPermissions
		End Get
		Set
			Me._tbl_InventoryUnitLocalPermissions.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Permissions that name this location on their incoming side, joined on
	''' col_InventoryStorageInID.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryUnitLocalPermission1", Storage:="_tbl_InventoryUnitLocalPermissions1", ThisKey:="col_ID", OtherKey:="col_InventoryStorageInID")>  _
	Public Property tbl_InventoryUnitLocalPermissions1() As EntitySet(Of tbl_InventoryUnitLocalPermission)
		Get
			Return Me._tbl_InventoryUnitLocalPermissions1
		End Get
		Set
			Me._tbl_InventoryUnitLocalPermissions1.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryClinicPermission", Storage:="_tbl_InventoryClinicPermissions", ThisKey:="col_ID", OtherKey:="col_LocationID")>  _
	Public Property tbl_InventoryClinicPermissions() As EntitySet(Of tbl_InventoryClinicPermission)
		Get
			Return Me._tbl_InventoryClinicPermissions
		End Get
		Set
			Me._tbl_InventoryClinicPermissions.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryStockCount", Storage:="_tbl_InventoryStockCounts", ThisKey:="col_ID", OtherKey:="col_InventoryLocationID")>  _
	Public Property tbl_InventoryStockCounts() As EntitySet(Of tbl_InventoryStockCount)
		Get
			Return Me._tbl_InventoryStockCounts
		End Get
		Set
			Me._tbl_InventoryStockCounts.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryStockCountItem", Storage:="_tbl_InventoryStockCountItems", ThisKey:="col_ID", OtherKey:="col_InventoryStorageID")>  _
	Public Property tbl_InventoryStockCountItems() As EntitySet(Of tbl_InventoryStockCountItem)
		Get
			Return Me._tbl_InventoryStockCountItems
		End Get
		Set
			Me._tbl_InventoryStockCountItems.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Follows the same pattern as tbl_InventoryLocation below, but keeps col_AccountClientID in
	''' step.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryLocation", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set
			' The entity held before this assignment; it loses this location from its collection
			' below.
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
			' The setter also runs for an equal value when nothing was ever loaded or assigned, so
			' a first assignment of Nothing still marks the reference as assigned.
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					' Cleared before Remove so the client's detach callback, which sets this
					' property to Nothing again, finds nothing to change and returns.
					Me._tbl_AccountClient.Entity = Nothing
					previousValue.tbl_InventoryLocations.Remove(Me)
				End If
				Me._tbl_AccountClient.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_InventoryLocations.Add(Me)
					Me._col_AccountClientID = value.col_ID
				Else
					' Clearing the reference stores 0, since the key column is not nullable.
					Me._col_AccountClientID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AccountClient")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Parent reference behind col_ParentID; the path, root and branch properties above all climb
	''' through it.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryLocation", Storage:="_tbl_InventoryLocation", ThisKey:="col_ParentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventoryLocation() As tbl_InventoryLocation
		Get
			Return Me._tbl_InventoryLocation.Entity
		End Get
		Set
			' The parent held before this assignment; it loses this location from its
			' tbl_InventoryLocations.
			Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocation.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					' The reference is cleared before Remove because Remove calls the old parent's
					' detach callback, which sets this property to Nothing. With the entity
					' already Nothing and marked assigned, that nested call sees an equal value
					' and does nothing.
					Me._tbl_InventoryLocation.Entity = Nothing
					previousValue.tbl_InventoryLocations.Remove(Me)
				End If
				' Set before Add for the same reason: the new parent's attach callback assigns
				' this property again, finds the same entity already stored and returns without
				' recursing.
				Me._tbl_InventoryLocation.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_InventoryLocations.Add(Me)
					' The field is written directly because the col_ParentID setter would now
					' throw, with the reference assigned; an unsaved parent still has col_ID 0 at
					' this point.
					Me._col_ParentID = value.col_ID
				Else
					' Clearing the parent makes this a root, which OnSaving then skips.
					Me._col_ParentID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				' Only the association name is announced, although col_ParentID changed as well.
				Me.SendPropertyChanged("tbl_InventoryLocation")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Denormalized link to the root of this location's tree, kept in tbl_InventoryLocations1 on
	''' the root's side.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryLocation1", Storage:="_tbl_InventoryLocationTop", ThisKey:="col_TopLevelLocationID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventoryLocationTop() As tbl_InventoryLocation
		Get
			Return Me._tbl_InventoryLocationTop.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocationTop.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_InventoryLocationTop.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_InventoryLocationTop.Entity = Nothing
					' Removing from tbl_InventoryLocations1, not tbl_InventoryLocations, matches
					' the OtherKey of this association.
					previousValue.tbl_InventoryLocations1.Remove(Me)
				End If
				Me._tbl_InventoryLocationTop.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_InventoryLocations1.Add(Me)
					Me._col_TopLevelLocationID = value.col_ID
				Else
					Me._col_TopLevelLocationID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_InventoryLocationTop")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Follows the same pattern as tbl_InventoryLocation and keeps col_PostalCodeID in step.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_InventoryLocation", Storage:="_tbl_ZipCode", ThisKey:="col_PostalCodeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_ZipCode() As tbl_ZipCode
		Get
			Return Me._tbl_ZipCode.Entity
		End Get
		Set
			Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_ZipCode.Entity = Nothing
					previousValue.tbl_InventoryLocations.Remove(Me)
				End If
				Me._tbl_ZipCode.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_InventoryLocations.Add(Me)
					Me._col_PostalCodeID = value.col_ID
				Else
					Me._col_PostalCodeID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_ZipCode")
			End If
		End Set
	End Property
	
	
	''' <summary>
	''' Raises PropertyChanging with the shared empty-name arguments, and only when a handler is
	''' attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging() 
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike SendPropertyChanging, each call builds new arguments carrying the property name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String) 
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	
	''' <summary>
	''' Called by the EntitySet when an item is added. It raises this location's PropertyChanging
	''' and then sets the item's back reference, whose setter updates the item's foreign key. The
	''' detach callbacks mirror this and set the reference to Nothing.
	''' </summary>
	Private Sub attach_tbl_InventoryUnitLocationDefaultLevels(ByVal entity As tbl_InventoryUnitLocationDefaultLevel) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Me
	End Sub
	
	Private Sub detach_tbl_InventoryUnitLocationDefaultLevels(ByVal entity As tbl_InventoryUnitLocationDefaultLevel) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Nothing
	End Sub
	
	
	Private Sub attach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Me
	End Sub
	
	Private Sub detach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Nothing
	End Sub
	
	
	Private Sub attach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Me
	End Sub
	
	Private Sub detach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Nothing
	End Sub
	
	
	Private Sub attach_tbl_InventoryStockLevels(ByVal entity As tbl_InventoryStockLevel) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Me
	End Sub
	
	Private Sub detach_tbl_InventoryStockLevels(ByVal entity As tbl_InventoryStockLevel) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Nothing
	End Sub
	
	
	''' <summary>
	''' Sets the child's tbl_InventoryLocation, whose setter also updates col_ParentID.
	''' </summary>
	Private Sub attach_tbl_InventoryLocations(ByVal entity As tbl_InventoryLocation) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Me
	End Sub
	
	Private Sub detach_tbl_InventoryLocations(ByVal entity As tbl_InventoryLocation) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Nothing
	End Sub
	
	
	''' <summary>
	''' Sets the child's top-level reference instead of its parent, matching the
	''' col_TopLevelLocationID join.
	''' </summary>
	Private Sub attach_tbl_InventoryLocations1(ByVal entity As tbl_InventoryLocation) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocationTop = Me
	End Sub
	
	Private Sub detach_tbl_InventoryLocations1(ByVal entity As tbl_InventoryLocation) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocationTop = Nothing
	End Sub
	
	
	''' <summary>
	''' Uses the item's outgoing-side reference, matching the col_InventoryStorageOutID join.
	''' </summary>
	Private Sub attach_tbl_InventoryUnitLocalPermissions(ByVal entity As tbl_InventoryUnitLocalPermission) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocationOut = Me
	End Sub
	
	Private Sub detach_tbl_InventoryUnitLocalPermissions(ByVal entity As tbl_InventoryUnitLocalPermission) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocationOut = Nothing
	End Sub
	
	
	''' <summary>
	''' Uses the item's incoming-side reference, matching the col_InventoryStorageInID join.
	''' </summary>
	Private Sub attach_tbl_InventoryUnitLocalPermissions1(ByVal entity As tbl_InventoryUnitLocalPermission) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocationIn = Me
	End Sub
	
	Private Sub detach_tbl_InventoryUnitLocalPermissions1(ByVal entity As tbl_InventoryUnitLocalPermission) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocationIn = Nothing
	End Sub
	
	
	Private Sub attach_tbl_InventoryClinicPermissions(ByVal entity As tbl_InventoryClinicPermission) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Me
	End Sub
	
	Private Sub detach_tbl_InventoryClinicPermissions(ByVal entity As tbl_InventoryClinicPermission) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Nothing
	End Sub
	
	
	Private Sub attach_tbl_InventoryStockCounts(ByVal entity As tbl_InventoryStockCount) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Me
	End Sub
	
	Private Sub detach_tbl_InventoryStockCounts(ByVal entity As tbl_InventoryStockCount) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Nothing
	End Sub
	
	
	''' <summary>
	''' The item is joined on col_InventoryStorageID, but its back reference is named
	''' tbl_InventoryLocation.
	''' </summary>
	Private Sub attach_tbl_InventoryStockCountItems(ByVal entity As tbl_InventoryStockCountItem) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Me
	End Sub
	
	Private Sub detach_tbl_InventoryStockCountItems(ByVal entity As tbl_InventoryStockCountItem) 
		Me.SendPropertyChanging
		entity.tbl_InventoryLocation = Nothing
	End Sub
	
End Class
