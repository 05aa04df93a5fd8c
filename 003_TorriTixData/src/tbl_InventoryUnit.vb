' LINQ to SQL entity for one dbo.tbl_InventoryUnit row. It combines mapped column properties,
' parent references and child sets that keep both ends of each link in step, plus stock, value,
' level and permission figures computed from the loaded child rows. Most per-location members read
' rows matching CurrentStorageFilterID, so callers set that first. Several results are cached in
' private nullable or reference fields that later reads reuse. On save, the current user is
' stamped on insert, and the linked price journal's update time is touched on update.
Option Strict Off

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryUnit")>
Public Class tbl_InventoryUnit
    Inherits Torritix.Data.EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One args instance is shared by all instances and reused for every PropertyChanging raise, so
    ''' no new object is allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing fields for the mapped columns. Because each ColumnAttribute names its field as
    ''' Storage, LINQ to SQL writes these directly when it loads rows, without running the property
    ''' setters.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_Active As Boolean
    Private _col_BarCode As String
    Private _col_Name As String
    Private _col_Description As String
    Private _col_PriceJournalID As Global.System.Nullable(Of Integer)
    Private _col_UserID As Global.System.Nullable(Of Integer)
    Private _col_ProcureItem As Global.System.Nullable(Of Boolean)
    Private _col_IsPriceJournalUnit As Global.System.Nullable(Of Boolean)
    Private _col_AssembledItem As Global.System.Nullable(Of Integer)
    Private _col_MetricSystemUnitID As Integer
    Private _col_MinProcurableQuantity As Global.System.Nullable(Of Integer)
    Private _col_IsProcurablePacked As Boolean
    Private _col_IsPerishable As Boolean
    Private _col_TrackLevels As Boolean
    Private _col_AccountClientID As Integer

    ''' <summary>
    ''' Child collections, one per association further down. The two assembly-part sets differ by
    ''' key: this one matches col_InventoryUnitID, and the next matches col_AssemblyPartID.
    ''' </summary>
    Private _tbl_InventoryAssemblyParts As Global.System.Data.Linq.EntitySet(Of tbl_InventoryAssemblyPart)
    Private _tbl_InventoryAssemblyParts1 As Global.System.Data.Linq.EntitySet(Of tbl_InventoryAssemblyPart)
    Private _tbl_InventoryUnitLocationDefaultLevels As Global.System.Data.Linq.EntitySet(Of tbl_InventoryUnitLocationDefaultLevel)
    Private _tbl_InventoryItemSuppliers As Global.System.Data.Linq.EntitySet(Of tbl_InventoryItemSupplier)
    Private _tbl_InventoryMovements As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)
    Private _tbl_InventoryPurchaseOrderDetails As Global.System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrderDetail)
    Private _tbl_InventoryStockLevels As Global.System.Data.Linq.EntitySet(Of tbl_InventoryStockLevel)
    Private _tbl_InventoryUnitLocalPermissions As Global.System.Data.Linq.EntitySet(Of tbl_InventoryUnitLocalPermission)
    Private _tbl_InventoryStockCountItems As Global.System.Data.Linq.EntitySet(Of tbl_InventoryStockCountItem)
    Private _tbl_InventoryNotifications As Global.System.Data.Linq.EntitySet(Of tbl_InventoryNotification)
    ''' <summary>
    ''' Parent references. Each is paired with a foreign-key column field above (account client,
    ''' metric unit, price journal), and the reference setters keep the two in step.
    ''' </summary>
    Private _tbl_AccountClient As Global.System.Data.Linq.EntityRef(Of tbl_AccountClient)
    Private _tbl_MetricSystemUnit As Global.System.Data.Linq.EntityRef(Of tbl_MetricSystemUnit)
    Private _tbl_PriceJournal As Global.System.Data.Linq.EntityRef(Of tbl_PriceJournal)
	
	''' <summary>
	''' The base hook runs first, then the action decides the stamp. An insert records the current
	''' security user's UserId in col_UserID, overwriting any value set earlier. An update sets the
	''' linked price journal's col_Udate to Now, and reading tbl_PriceJournal may load it on demand.
	''' A delete does nothing extra here.
	''' </summary>
	Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction) 
	    MyBase.OnSaving(pChangeAction)
	    Select Case pChangeAction
	        Case System.Data.Linq.ChangeAction.Insert
	            Me.col_UserID = Torritix.Security.User.UserId
	        Case System.Data.Linq.ChangeAction.Update
	            If Me.tbl_PriceJournal IsNot Nothing Then
	                Me.tbl_PriceJournal.col_Udate = Now
	            End If
	    End Select
	End Sub
    ''' <summary>
    ''' The key comes from the database identity, so it is 0 on a new unit until the insert is
    ''' submitted and AutoSync copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' Location id that all per-storage members filter on. It defaults to 0 until a caller sets it.
    ''' </summary>
    Private m_CurrentStorageFilterID As Integer
    Public Property CurrentStorageFilterID() As Integer
        Get
            Return Me.m_CurrentStorageFilterID
        End Get
        Set(ByVal value As Integer)
            ' Changing the storage drops the cached top-level location, open-order count and
            ' tracked flag, so they are recomputed for the new storage on next read.
            ' m_CurrentMeasure is not cleared here.
            Me.m_CurrentStorageFilterID = value
            Me.m_CurrentLocationFilterID = Nothing
            Me.m_InOpenOrdersForLocation = Nothing
            Me.m_Tracked = Nothing
        End Set
    End Property
    Private m_CurrentLocationFilterID As Nullable(Of Integer)
    ''' <summary>
    ''' Looked up lazily in a data context of its own, so it works even when this entity's own
    ''' context is gone. It finds the location row whose id equals the storage filter and caches
    ''' that row's col_TopLevelLocationID. For example, storage 12 under top-level location 3 yields
    ''' 3 until the storage changes. An unknown storage id caches 0.
    ''' </summary>
    Public ReadOnly Property CurrentLocationFilterID() As Integer
        Get
            If Not m_CurrentLocationFilterID.HasValue Then
                Using context As New TorriTixDataContext
                    Dim lLocation = (From l As tbl_InventoryLocation In context.tbl_InventoryLocations Where l.col_ID = Me.CurrentStorageFilterID).FirstOrDefault
                    If lLocation IsNot Nothing Then
                        Me.m_CurrentLocationFilterID = lLocation.col_TopLevelLocationID
                    Else
                        Me.m_CurrentLocationFilterID = 0
                    End If
                End Using
            End If
            Return Me.m_CurrentLocationFilterID.Value
        End Get
    End Property
    Private m_CurrentMeasure As tbl_MetricSystemDerivedUnit
    ''' <summary>
    ''' Chosen once and then cached. It finds the default-level row for the current storage and
    ''' passes that row's col_MinLevel to the metric unit's GetDefaultDerivedUnit, or passes 0 when
    ''' there is no such row. It needs tbl_MetricSystemUnit to be present. Only the
    ''' MinLevelAtStorage setter clears this cache.
    ''' </summary>
    Public ReadOnly Property CurrentMeasure() As tbl_MetricSystemDerivedUnit
        Get
            If m_CurrentMeasure Is Nothing Then
                Dim lLevel = tbl_InventoryUnitLocationDefaultLevels.Where(Function(l) l.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
                If lLevel IsNot Nothing Then
                    Me.m_CurrentMeasure = Me.tbl_MetricSystemUnit.GetDefaultDerivedUnit(lLevel.col_MinLevel)
                Else
                    Me.m_CurrentMeasure = Me.tbl_MetricSystemUnit.GetDefaultDerivedUnit(0)
                End If
            End If
            Return Me.m_CurrentMeasure
        End Get
    End Property
    Public ReadOnly Property BarCodeDisplay() As String
        Get
            Return Me.col_BarCode
        End Get
    End Property
    Public ReadOnly Property ItemTitleDisplay() As String
        Get
            Return Me.col_Name
        End Get
    End Property
    ''' <summary>
    ''' Takes the first stock-level row for the current storage and converts its col_CurrentStock
    ''' into CurrentMeasure. With no row it returns a plain 0 without calling the converter.
    ''' </summary>
    Public ReadOnly Property LevelAtStorage() As Decimal
        Get
            Dim lStockLevel = Me.tbl_InventoryStockLevels.Where(Function(l) l.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
            If lStockLevel IsNot Nothing Then
                Return Me.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(lStockLevel.col_CurrentStock, Me.CurrentMeasure)
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Unlike LevelAtStorage, the missing-row case still goes through GetDisplayValue with 0, so
    ''' the text is produced by the same formatter and measure as a real level.
    ''' </summary>
    Public ReadOnly Property LevelAtStorageDisplay() As String
        Get
            Dim lStockLevel = Me.tbl_InventoryStockLevels.Where(Function(l) l.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
            If lStockLevel IsNot Nothing Then
                Return Me.tbl_MetricSystemUnit.GetDisplayValue(lStockLevel.col_CurrentStock, Me.CurrentMeasure, Nothing)
            End If
            Return Me.tbl_MetricSystemUnit.GetDisplayValue(0, Me.CurrentMeasure, Nothing)
        End Get
    End Property
    ''' <summary>
    ''' Min and max levels are stored per location in the default-level rows. The getter converts
    ''' the stored value into CurrentMeasure and returns 0 when the storage has no row.
    ''' </summary>
    Public Property MinLevelAtStorage() As Decimal
        Get
            Dim locDefaultLevels = Me.tbl_InventoryUnitLocationDefaultLevels.Where(Function(p) p.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
            If locDefaultLevels IsNot Nothing Then
                Return Me.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(locDefaultLevels.col_MinLevel, Me.CurrentMeasure)
            End If
            Return 0
        End Get
        Set(ByVal value As Decimal)
            ' The value is read as being in the current measure and turned back into the stored
            ' unit with ConvertToSKU. Only an existing row is written, so with no row for this
            ' storage the assignment is silently dropped.
            Dim lLevel = Me.tbl_InventoryUnitLocationDefaultLevels.Where(Function(p) p.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
            If lLevel IsNot Nothing Then
                lLevel.col_MinLevel = Me.tbl_MetricSystemUnit.ConvertToSKU(value, Me.CurrentMeasure)
                ' CurrentMeasure was derived from the min level, so it is cleared after the write
                ' and recomputed from the new minimum on next read. The conversion just above
                ' still used the old measure.
                Me.m_CurrentMeasure = Nothing
            End If
        End Set
    End Property
    ''' <summary>
    ''' Works like MinLevelAtStorage, but the setter leaves the cached measure alone because the
    ''' measure does not depend on the maximum.
    ''' </summary>
    Public Property MaxLevelAtStorage() As Decimal
        Get
            Dim locDefaultLevels = Me.tbl_InventoryUnitLocationDefaultLevels.Where(Function(p) p.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
            If locDefaultLevels IsNot Nothing Then
                Return Me.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(locDefaultLevels.col_MaxLevel, Me.CurrentMeasure)
            End If
            Return 0
        End Get
        Set(ByVal value As Decimal)
            Dim locDefaultLevels = Me.tbl_InventoryUnitLocationDefaultLevels.Where(Function(p) p.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
            If locDefaultLevels IsNot Nothing Then
                locDefaultLevels.col_MaxLevel = Me.tbl_MetricSystemUnit.ConvertToSKU(value, Me.CurrentMeasure)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives where the current level sits between min and max, as a percentage. For min 10, max 50
    ''' and level 30: (30 - 10) / (50 - 10) * 100 = 50. A level below min gives a negative result
    ''' and one above max gives more than 100, since nothing clamps it. The guard returns 0 when max
    ''' is not above -1 or not above min, which also rules out a zero divisor.
    ''' </summary>
    Public ReadOnly Property CurrentLevelPercent() As Decimal
        Get
            Dim lMax = Me.MaxLevelAtStorage
            Dim lMin = Me.MinLevelAtStorage
            Dim lCurrent = Me.LevelAtStorage
            If lMax > -1 AndAlso lMax > lMin Then
                ' The divisor and numerator read the properties again rather than the locals,
                ' repeating the lookups. They agree with the locals while nothing changes in
                ' between.
                Return (Me.LevelAtStorage - Me.MinLevelAtStorage) / (Me.MaxLevelAtStorage - Me.MinLevelAtStorage) * 100
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Shows "N/A" when the storage has no default-level row or the stored minimum is negative. A
    ''' minimum of 0 is still formatted.
    ''' </summary>
    Public ReadOnly Property MinLevelAtStorageDisplay() As String
        Get
            Dim locDefaultLevels = Me.tbl_InventoryUnitLocationDefaultLevels.Where(Function(l) l.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
            If locDefaultLevels IsNot Nothing AndAlso locDefaultLevels.col_MinLevel >= 0 Then
                Return Me.tbl_MetricSystemUnit.GetDisplayValue(locDefaultLevels.col_MinLevel, Me.CurrentMeasure, Nothing)
            End If
            Return "N/A"
        End Get
    End Property
    ''' <summary>
    ''' The maximum is treated as unset unless it is above -1, and in that case "N/A" is returned
    ''' instead of a formatted value.
    ''' </summary>
    Public ReadOnly Property MaxLevelAtStorageDisplay() As String
        Get
            Dim locDefaultLevels = Me.tbl_InventoryUnitLocationDefaultLevels.Where(Function(l) l.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
            If locDefaultLevels IsNot Nothing AndAlso locDefaultLevels.col_MaxLevel > -1 Then
                Return Me.tbl_MetricSystemUnit.GetDisplayValue(locDefaultLevels.col_MaxLevel, Me.CurrentMeasure, Nothing)
            End If
            Return "N/A"
        End Get
    End Property
    Private m_InOpenOrdersForLocation As Nullable(Of Integer)
    ''' <summary>
    ''' Cached after the first call. It asks the purchase-order logic for back-ordered stock of this
    ''' item at the top-level location from CurrentLocationFilterID, not at the storage id itself.
    ''' This uses a fresh context, and the first read may also open a second one inside
    ''' CurrentLocationFilterID. Changing the storage clears the cache.
    ''' </summary>
    Public ReadOnly Property InOpenOrdersForLocation() As Integer
        Get
            If Not m_InOpenOrdersForLocation.HasValue Then
                Using context As New TorriTixDataContext
                    m_InOpenOrdersForLocation = context.PurchaseOrders.PurchaseOrder.GetBackOrderStock(Me.col_ID, Me.CurrentLocationFilterID)
                End Using
            End If
            Return Me.m_InOpenOrdersForLocation.Value
        End Get
    End Property
    ''' <summary>
    ''' Formats the open-order quantity in the same measure as the storage levels.
    ''' </summary>
    Public ReadOnly Property InOpenOrdersForLocationDisplay As String
        Get
            Return Me.tbl_MetricSystemUnit.GetDisplayValue(Me.InOpenOrdersForLocation, Me.CurrentMeasure, Nothing)
        End Get
    End Property
    ''' <summary>
    ''' Value at the storage is the sum of quantity times unit cost over movements at that location.
    ''' Because movements carry signs, outgoing rows reduce the total.
    ''' </summary>
    Public ReadOnly Property StockValueAtStorage() As Decimal
        Get
            If Me.tbl_InventoryMovements.Any Then
                Return (From m In Me.tbl_InventoryMovements Where m.col_InventoryLocationID = Me.CurrentStorageFilterID Select m.col_Movement * m.col_UnitCost).Sum
            End If
            Return 0
        End Get
    End Property

    Private m_Tracked As Nullable(Of Boolean)
    ''' <summary>
    ''' Cached per storage. True only when the storage has a default-level row whose minimum is
    ''' above 0. It does not read the col_TrackLevels column.
    ''' </summary>
    Public ReadOnly Property Tracked() As Boolean
        Get
            If Not m_Tracked.HasValue Then
                Dim locDefaultLevels = Me.tbl_InventoryUnitLocationDefaultLevels.Where(Function(p) p.col_InventoryLocationID = Me.CurrentStorageFilterID).FirstOrDefault
                If locDefaultLevels IsNot Nothing AndAlso locDefaultLevels.col_MinLevel > 0 Then
                    Me.m_Tracked = True
                Else
                    Me.m_Tracked = False
                End If
            End If
            Return m_Tracked.Value
        End Get
    End Property
    ''' <summary>
    ''' Total raw col_CurrentStock across every location's stock-level row, with no conversion into
    ''' a derived measure.
    ''' </summary>
    Public ReadOnly Property OverAllStock() As Integer
        Get
            If Me.tbl_InventoryStockLevels.Any Then
                Return Me.tbl_InventoryStockLevels.Sum(Function(s) s.col_CurrentStock)
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Sums stock-level rows whose location's top-level location has any clinic permission for the
    ''' given clinic. A row counts once even if several permissions match. Each step walks
    ''' navigation properties, so rows may be loaded on demand.
    ''' </summary>
    Public ReadOnly Property StockAtLocationByClinicID(ByVal pClinicID As Integer) As Integer
        Get
            Return Me.tbl_InventoryStockLevels.Where(Function(l) l.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = pClinicID)).Sum(Function(s) s.col_CurrentStock)
        End Get
    End Property
    ''' <summary>
    ''' Same sum as StockAtLocationByClinicID, using the clinic of the current security user.
    ''' </summary>
    Public ReadOnly Property StockAtLocationByLogin() As Integer
        Get
            Return Me.tbl_InventoryStockLevels.Where(Function(l) l.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = Torritix.Security.User.ClinicID)).Sum(Function(s) s.col_CurrentStock)
        End Get
    End Property
    ''' <summary>
    ''' Returns an empty string, not Nothing, when no metric unit is linked, which keeps bound
    ''' displays blank.
    ''' </summary>
    Public ReadOnly Property MetricSystemName() As String
        Get
            If Me.tbl_MetricSystemUnit IsNot Nothing Then
                Return Me.tbl_MetricSystemUnit.col_Name
            End If
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Passes no measure, unlike the per-storage displays that pass CurrentMeasure.
    ''' </summary>
    Public ReadOnly Property StockDisplayValue() As String
        Get
            If Me.tbl_MetricSystemUnit IsNot Nothing Then
                Return Me.tbl_MetricSystemUnit.GetDisplayValue(Me.OverAllStock, Nothing, Nothing)
            End If
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Formats the login-clinic stock total, with no measure passed.
    ''' </summary>
    Public ReadOnly Property StockAtCurrentLocationDisplayValue() As String
        Get
            If Me.tbl_MetricSystemUnit IsNot Nothing Then
                Return Me.tbl_MetricSystemUnit.GetDisplayValue(Me.StockAtLocationByLogin, Nothing, Nothing)
            End If
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Value over every movement of the item at all locations, computed as signed quantity times
    ''' unit cost.
    ''' </summary>
    Public ReadOnly Property StockValue() As Decimal
        Get
            If Me.tbl_InventoryMovements.Any Then
                Return Me.tbl_InventoryMovements.Sum(Function(m) m.col_Movement * m.col_UnitCost)
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Keeps only movements at locations whose top-level location is permitted for the current
    ''' user's clinic. It returns 0 when there are no movements at all or none match.
    ''' </summary>
    Public ReadOnly Property StockValueAtCurrentLocationByLogin() As Decimal
        Get
            If Me.tbl_InventoryMovements.Any Then
                Dim lMovement = Me.tbl_InventoryMovements.Where(Function(m) m.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = Torritix.Security.User.ClinicID))
                If lMovement.Any Then
                    Return lMovement.Sum(Function(m) m.col_Movement * m.col_UnitCost)
                End If
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Unit cost of the last movement with a negative quantity, taken in the set's enumeration
    ''' order rather than sorted by id. It returns 0 when no such movement exists.
    ''' </summary>
    Public ReadOnly Property LastCostUsed() As Decimal
        Get
            If Me.tbl_InventoryMovements.Any Then
                Dim lMovement = Me.tbl_InventoryMovements.LastOrDefault(Function(m) m.col_Movement < 0)
                If lMovement IsNot Nothing Then
                    Return lMovement.col_UnitCost
                End If
            End If
            Return 0
        End Get
    End Property
    Public ReadOnly Property HasAnyMovement() As Boolean
        Get
            Return Me.tbl_InventoryMovements.Any
        End Get
    End Property
    ''' <summary>
    ''' Takes no clinic argument. It checks movements against the current user's clinic through the
    ''' location's top-level clinic permissions.
    ''' </summary>
    Public ReadOnly Property HasMovementsAtLocationByClinicID() As Boolean
        Get
            Return Me.tbl_InventoryMovements.Any(Function(m) m.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = Torritix.Security.User.ClinicID))
        End Get
    End Property
    ''' <summary>
    ''' The first supplier link flagged preferred supplies the id. With none, the nullable result is
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property PreferredSupplierId As Integer?
        Get
            Dim supData = Me.tbl_InventoryItemSuppliers.Where(Function(e) e.col_PreferredSupplier).FirstOrDefault
            If supData IsNot Nothing Then
                Return supData.col_SupplierID
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Reads the recorded col_StockSnapshot of the movement with the highest col_ID at the given
    ''' location instead of adding up movements. For example, with movement ids 5, 9 and 7 there, id
    ''' 9's snapshot is returned. It returns 0 when the item has no movements or none at that
    ''' location. This source differs from the stock-level rows used by LevelAtStorage.
    ''' </summary>
    Public Function GetStockAtLocation(pLocation As Integer) As Integer
        If Me.tbl_InventoryMovements.Any Then
            Dim lCurrentData = Me.tbl_InventoryMovements.Where(Function(e) e.col_InventoryLocationID = pLocation).OrderBy(Function(e) e.col_ID).LastOrDefault
            If lCurrentData IsNot Nothing Then
                Return lCurrentData.col_StockSnapshot
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' The outer Any check gives the same result FirstOrDefault alone would: the first preferred
    ''' supplier, or Nothing.
    ''' </summary>
    Public Function GetPreferedSupplierOrDefault() As tbl_InventoryItemSupplier
        If Me.tbl_InventoryItemSuppliers.Any Then
            Return Me.tbl_InventoryItemSuppliers.FirstOrDefault(Function(s) s.col_PreferredSupplier)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Picks a permission in priority order. First comes an active permission for the current
    ''' user's department. Only if none exists is an active permission whose clinic permission
    ''' matches the user's clinic tried. Otherwise the result is Nothing. Each condition is
    ''' evaluated twice, once by Any and once by First.
    ''' </summary>
    Public Function GetCurrentPermissionOrDefault() As tbl_InventoryUnitLocalPermission
        If Me.tbl_InventoryUnitLocalPermissions.Any(Function(p) p.col_Active AndAlso p.col_DepartmentID.HasValue AndAlso p.col_DepartmentID.Value = Torritix.Security.User.DepartmentId) Then
            Return Me.tbl_InventoryUnitLocalPermissions.First(Function(p) p.col_Active AndAlso p.col_DepartmentID.HasValue AndAlso p.col_DepartmentID.Value = Torritix.Security.User.DepartmentId)
        Else
            If Me.tbl_InventoryUnitLocalPermissions.Any(Function(p) p.col_Active AndAlso p.tbl_InventoryClinicPermission.col_ClinicID = Torritix.Security.User.ClinicID) Then
                Return Me.tbl_InventoryUnitLocalPermissions.First(Function(p) p.col_Active AndAlso p.tbl_InventoryClinicPermission.col_ClinicID = Torritix.Security.User.ClinicID)
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' True exactly when GetCurrentPermissionOrDefault finds a department or clinic match.
    ''' </summary>
    Public Function CheckIfHasPermission() As Boolean
        Dim lPermission = Me.GetCurrentPermissionOrDefault
        If lPermission IsNot Nothing Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Has no column attribute, so LINQ to SQL neither loads nor saves it. It lives only on this
    ''' instance and starts at 0.
    ''' </summary>
    Public Property AssembledQuantity As Integer = 0

    ''' <summary>
    ''' LINQ to SQL builds entities through this parameterless constructor. Each child set is wired
    ''' to attach and detach callbacks, so adding or removing a child also sets or clears that
    ''' child's back-reference. The parent references start empty.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryAssemblyParts = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryAssemblyPart)(AddressOf Me.attach_tbl_InventoryAssemblyParts, AddressOf Me.detach_tbl_InventoryAssemblyParts)
        Me._tbl_InventoryAssemblyParts1 = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryAssemblyPart)(AddressOf Me.attach_tbl_InventoryAssemblyParts1, AddressOf Me.detach_tbl_InventoryAssemblyParts1)
        Me._tbl_InventoryUnitLocationDefaultLevels = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryUnitLocationDefaultLevel)(AddressOf Me.attach_tbl_InventoryUnitLocationDefaultLevels, AddressOf Me.detach_tbl_InventoryUnitLocationDefaultLevels)
        Me._tbl_InventoryItemSuppliers = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryItemSupplier)(AddressOf Me.attach_tbl_InventoryItemSuppliers, AddressOf Me.detach_tbl_InventoryItemSuppliers)
        Me._tbl_InventoryMovements = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)(AddressOf Me.attach_tbl_InventoryMovements, AddressOf Me.detach_tbl_InventoryMovements)
        Me._tbl_InventoryPurchaseOrderDetails = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrderDetail)(AddressOf Me.attach_tbl_InventoryPurchaseOrderDetails, AddressOf Me.detach_tbl_InventoryPurchaseOrderDetails)
        Me._tbl_InventoryStockLevels = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryStockLevel)(AddressOf Me.attach_tbl_InventoryStockLevels, AddressOf Me.detach_tbl_InventoryStockLevels)
        Me._tbl_InventoryUnitLocalPermissions = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryUnitLocalPermission)(AddressOf Me.attach_tbl_InventoryUnitLocalPermissions, AddressOf Me.detach_tbl_InventoryUnitLocalPermissions)
        Me._tbl_InventoryStockCountItems = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryStockCountItem)(AddressOf Me.attach_tbl_InventoryStockCountItems, AddressOf Me.detach_tbl_InventoryStockCountItems)
        Me._tbl_InventoryNotifications = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryNotification)(AddressOf Me.attach_tbl_InventoryNotifications, AddressOf Me.detach_tbl_InventoryNotifications)
        Me._tbl_AccountClient = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_AccountClient))
        Me._tbl_MetricSystemUnit = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_MetricSystemUnit))
        Me._tbl_PriceJournal = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_PriceJournal))
    End Sub

    ''' <summary>
    ''' Identity primary key created by the database. The setter, like every column setter here,
    ''' does nothing when the value is unchanged, and otherwise raises PropertyChanging before the
    ''' write so change tracking can keep the original value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Active", DbType:="Bit NOT NULL")>
    Public Property col_Active() As Boolean
        Get
            Return Me._col_Active
        End Get
        Set(ByVal value As Boolean)
            If Not (Me._col_Active = value) Then
                Me.SendPropertyChanging()
                Me._col_Active = value
                Me.SendPropertyChanged("col_Active")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL column of up to 50 characters. String.Equals also copes with Nothing on either
    ''' side, so Nothing to Nothing is treated as no change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BarCode", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_BarCode() As String
        Get
            Return Me._col_BarCode
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_BarCode, value) Then
                Me.SendPropertyChanging()
                Me._col_BarCode = value
                Me.SendPropertyChanged("col_BarCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_Name, value) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable column of up to 100 characters, so Nothing is allowed here, unlike the barcode and
    ''' name.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(100)")>
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_Description, value) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Once tbl_PriceJournal has been loaded or assigned, changing the raw id throws
    ''' ForeignKeyReferenceAlreadyHasValueException. After that point, change the link through
    ''' tbl_PriceJournal instead.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int")>
    Public Property col_PriceJournalID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Not Me._col_PriceJournalID.Equals(value) Then
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnSaving replaces this value on insert with the current user's id.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProcureItem", DbType:="Bit")>
    Public Property col_ProcureItem() As Global.System.Nullable(Of Boolean)
        Get
            Return Me._col_ProcureItem
        End Get
        Set(ByVal value As Global.System.Nullable(Of Boolean))
            If Not Me._col_ProcureItem.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_ProcureItem = value
                Me.SendPropertyChanged("col_ProcureItem")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPriceJournalUnit", DbType:="Bit")>
    Public Property col_IsPriceJournalUnit() As Global.System.Nullable(Of Boolean)
        Get
            Return Me._col_IsPriceJournalUnit
        End Get
        Set(ByVal value As Global.System.Nullable(Of Boolean))
            If Not Me._col_IsPriceJournalUnit.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_IsPriceJournalUnit = value
                Me.SendPropertyChanged("col_IsPriceJournalUnit")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AssembledItem", DbType:="Int")>
    Public Property col_AssembledItem() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_AssembledItem
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Not Me._col_AssembledItem.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_AssembledItem = value
                Me.SendPropertyChanged("col_AssembledItem")
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with the price journal, this id can only be set directly while tbl_MetricSystemUnit is
    ''' neither loaded nor assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MetricSystemUnitID", DbType:="Int NOT NULL")>
    Public Property col_MetricSystemUnitID() As Integer
        Get
            Return Me._col_MetricSystemUnitID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_MetricSystemUnitID = value) Then
                If Me._tbl_MetricSystemUnit.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MetricSystemUnitID = value
                Me.SendPropertyChanged("col_MetricSystemUnitID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MinProcurableQuantity", DbType:="Int")>
    Public Property col_MinProcurableQuantity() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_MinProcurableQuantity
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Not Me._col_MinProcurableQuantity.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_MinProcurableQuantity = value
                Me.SendPropertyChanged("col_MinProcurableQuantity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable bit, unlike the nullable procurement flags above.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsProcurablePacked", DbType:="Bit NOT NULL")>
    Public Property col_IsProcurablePacked() As Boolean
        Get
            Return Me._col_IsProcurablePacked
        End Get
        Set(ByVal value As Boolean)
            If Not (Me._col_IsProcurablePacked = value) Then
                Me.SendPropertyChanging()
                Me._col_IsProcurablePacked = value
                Me.SendPropertyChanged("col_IsProcurablePacked")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPerishable", DbType:="Bit NOT NULL")>
    Public Property col_IsPerishable() As Boolean
        Get
            Return Me._col_IsPerishable
        End Get
        Set(ByVal value As Boolean)
            If Not (Me._col_IsPerishable = value) Then
                Me.SendPropertyChanging()
                Me._col_IsPerishable = value
                Me.SendPropertyChanged("col_IsPerishable")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TrackLevels", DbType:="Bit NOT NULL")>
    Public Property col_TrackLevels() As Boolean
        Get
            Return Me._col_TrackLevels
        End Get
        Set(ByVal value As Boolean)
            If Not (Me._col_TrackLevels = value) Then
                Me.SendPropertyChanging()
                Me._col_TrackLevels = value
                Me.SendPropertyChanged("col_TrackLevels")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting the raw id throws if tbl_AccountClient is already loaded or assigned. The reference
    ''' setter writes this field directly instead.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_AccountClientID = value) Then
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assemblies in which this unit appears under col_InventoryUnitID. The setter copies the given
    ''' items in with Assign instead of replacing the set object, so the attach and detach callbacks
    ''' stay wired.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryAssemblyPart", Storage:="_tbl_InventoryAssemblyParts", ThisKey:="col_ID", OtherKey:="col_InventoryUnitID")>
    Public Property tbl_InventoryAssemblyParts() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryAssemblyPart)
        Get
            Return Me._tbl_InventoryAssemblyParts
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryAssemblyPart))
            Me._tbl_InventoryAssemblyParts.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Rows that point at this unit through col_AssemblyPartID. Their back-reference is
    ''' tbl_InventoryUnit1, not tbl_InventoryUnit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryAssemblyPart1", Storage:="_tbl_InventoryAssemblyParts1", ThisKey:="col_ID", OtherKey:="col_AssemblyPartID")>
    Public Property tbl_InventoryAssemblyParts1() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryAssemblyPart)
        Get
            Return Me._tbl_InventoryAssemblyParts1
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryAssemblyPart))
            Me._tbl_InventoryAssemblyParts1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Per-location default rows that hold the min and max levels. The per-storage members use only
    ''' the first row matching a location id.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryUnitLocationDefaultLevel", Storage:="_tbl_InventoryUnitLocationDefaultLevels", ThisKey:="col_ID", OtherKey:="col_InventoryUnitID")>
    Public Property tbl_InventoryUnitLocationDefaultLevels() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryUnitLocationDefaultLevel)
        Get
            Return Me._tbl_InventoryUnitLocationDefaultLevels
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryUnitLocationDefaultLevel))
            Me._tbl_InventoryUnitLocationDefaultLevels.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryItemSupplier", Storage:="_tbl_InventoryItemSuppliers", ThisKey:="col_ID", OtherKey:="col_InventoryItemID")>
    Public Property tbl_InventoryItemSuppliers() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryItemSupplier)
        Get
            Return Me._tbl_InventoryItemSuppliers
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryItemSupplier))
            Me._tbl_InventoryItemSuppliers.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Source for stock values, last cost, movement checks and the stock snapshots read by
    ''' GetStockAtLocation.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_InventoryUnitID")>
    Public Property tbl_InventoryMovements() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)
        Get
            Return Me._tbl_InventoryMovements
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement))
            Me._tbl_InventoryMovements.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryPurchaseOrderDetails", ThisKey:="col_ID", OtherKey:="col_InventoryUnitID")>
    Public Property tbl_InventoryPurchaseOrderDetails() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrderDetail)
        Get
            Return Me._tbl_InventoryPurchaseOrderDetails
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryPurchaseOrderDetail))
            Me._tbl_InventoryPurchaseOrderDetails.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Per-location current stock rows used by the level and total-stock members.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryStockLevel", Storage:="_tbl_InventoryStockLevels", ThisKey:="col_ID", OtherKey:="col_InventoryUnitID")>
    Public Property tbl_InventoryStockLevels() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryStockLevel)
        Get
            Return Me._tbl_InventoryStockLevels
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryStockLevel))
            Me._tbl_InventoryStockLevels.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Department or clinic scoped rows that GetCurrentPermissionOrDefault searches.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryUnitLocalPermission", Storage:="_tbl_InventoryUnitLocalPermissions", ThisKey:="col_ID", OtherKey:="col_InventoryUnitID")>
    Public Property tbl_InventoryUnitLocalPermissions() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryUnitLocalPermission)
        Get
            Return Me._tbl_InventoryUnitLocalPermissions
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryUnitLocalPermission))
            Me._tbl_InventoryUnitLocalPermissions.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryStockCountItem", Storage:="_tbl_InventoryStockCountItems", ThisKey:="col_ID", OtherKey:="col_InventoryUnitID")>
    Public Property tbl_InventoryStockCountItems() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryStockCountItem)
        Get
            Return Me._tbl_InventoryStockCountItems
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryStockCountItem))
            Me._tbl_InventoryStockCountItems.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryNotification", Storage:="_tbl_InventoryNotifications", ThisKey:="col_ID", OtherKey:="col_InventoryUnitID")>
    Public Property tbl_InventoryNotifications() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryNotification)
        Get
            Return Me._tbl_InventoryNotifications
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_InventoryNotification))
            Me._tbl_InventoryNotifications.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Runs when the new parent differs, or when the reference has never been loaded or assigned.
    ''' The old parent is unlinked first, and the stored entity is cleared before Remove. When the
    ''' parent's detach callback then sets this property to Nothing, the values already match and
    ''' the setter does not loop. The new parent gets this unit added and the key copied. With
    ''' Nothing, the key becomes 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryUnit", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(ByVal value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_InventoryUnits.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If value IsNot Nothing Then
                    value.tbl_InventoryUnits.Add(Me)
                    Me._col_AccountClientID = value.col_ID
                Else
                    Me._col_AccountClientID = 0
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same two-way sync as tbl_AccountClient. The non-nullable metric unit key falls back to 0
    ''' when the reference is cleared.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MetricSystemUnit_tbl_InventoryUnit", Storage:="_tbl_MetricSystemUnit", ThisKey:="col_MetricSystemUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MetricSystemUnit() As tbl_MetricSystemUnit
        Get
            Return Me._tbl_MetricSystemUnit.Entity
        End Get
        Set(ByVal value As tbl_MetricSystemUnit)
            Dim previousValue As tbl_MetricSystemUnit = Me._tbl_MetricSystemUnit.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_MetricSystemUnit.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_MetricSystemUnit.Entity = Nothing
                    previousValue.tbl_InventoryUnits.Remove(Me)
                End If
                Me._tbl_MetricSystemUnit.Entity = value
                If value IsNot Nothing Then
                    value.tbl_InventoryUnits.Add(Me)
                    Me._col_MetricSystemUnitID = value.col_ID
                Else
                    Me._col_MetricSystemUnitID = 0
                End If
                Me.SendPropertyChanged("tbl_MetricSystemUnit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same two-way sync as the other references. Here the nullable key becomes Nothing when the
    ''' journal is cleared, matching the SET NULL delete rule.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_InventoryUnit", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="SET NULL")>
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set(ByVal value As tbl_PriceJournal)
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_InventoryUnits.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If value IsNot Nothing Then
                    value.tbl_InventoryUnits.Add(Me)
                    Me._col_PriceJournalID = New Global.System.Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_PriceJournalID = Nothing
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the delegate field VB generates for the event. Checking it skips
    ''' the raise when nothing is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, each raise here allocates new args carrying the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the child set when a part is added. It raises changing on this unit, then sets the
    ''' part's back-reference, whose setter updates that part's foreign key.
    ''' </summary>
    Private Sub attach_tbl_InventoryAssemblyParts(ByVal entity As tbl_InventoryAssemblyPart)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    ''' <summary>
    ''' Called when a part leaves the set. Clearing its back-reference also resets that part's key
    ''' on its side.
    ''' </summary>
    Private Sub detach_tbl_InventoryAssemblyParts(ByVal entity As tbl_InventoryAssemblyPart)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern for the second assembly association, through tbl_InventoryUnit1.
    ''' </summary>
    Private Sub attach_tbl_InventoryAssemblyParts1(ByVal entity As tbl_InventoryAssemblyPart)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit1 = Me
    End Sub

    Private Sub detach_tbl_InventoryAssemblyParts1(ByVal entity As tbl_InventoryAssemblyPart)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit1 = Nothing
    End Sub

    Private Sub attach_tbl_InventoryUnitLocationDefaultLevels(ByVal entity As tbl_InventoryUnitLocationDefaultLevel)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    Private Sub detach_tbl_InventoryUnitLocationDefaultLevels(ByVal entity As tbl_InventoryUnitLocationDefaultLevel)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub

    Private Sub attach_tbl_InventoryItemSuppliers(ByVal entity As tbl_InventoryItemSupplier)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    Private Sub detach_tbl_InventoryItemSuppliers(ByVal entity As tbl_InventoryItemSupplier)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub

    ''' <summary>
    ''' Adding a movement to tbl_InventoryMovements links it to this unit, so it joins the value and
    ''' snapshot calculations.
    ''' </summary>
    Private Sub attach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    Private Sub detach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub

    Private Sub attach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    Private Sub detach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub

    ''' <summary>
    ''' Stock-level rows added here become visible to LevelAtStorage and the stock totals through
    ''' the set.
    ''' </summary>
    Private Sub attach_tbl_InventoryStockLevels(ByVal entity As tbl_InventoryStockLevel)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    Private Sub detach_tbl_InventoryStockLevels(ByVal entity As tbl_InventoryStockLevel)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub

    Private Sub attach_tbl_InventoryUnitLocalPermissions(ByVal entity As tbl_InventoryUnitLocalPermission)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    Private Sub detach_tbl_InventoryUnitLocalPermissions(ByVal entity As tbl_InventoryUnitLocalPermission)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub

    Private Sub attach_tbl_InventoryStockCountItems(ByVal entity As tbl_InventoryStockCountItem)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    Private Sub detach_tbl_InventoryStockCountItems(ByVal entity As tbl_InventoryStockCountItem)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub

    ''' <summary>
    ''' Last callback pair; notifications attach and detach the same way as the other children.
    ''' </summary>
    Private Sub attach_tbl_InventoryNotifications(ByVal entity As tbl_InventoryNotification)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Me
    End Sub

    Private Sub detach_tbl_InventoryNotifications(ByVal entity As tbl_InventoryNotification)
        Me.SendPropertyChanging()
        entity.tbl_InventoryUnit = Nothing
    End Sub
End Class
