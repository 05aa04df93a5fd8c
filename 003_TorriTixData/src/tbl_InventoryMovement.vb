' Maps one row of dbo.tbl_InventoryMovement for LINQ to SQL and adds read-only display helpers on
' top of the mapped columns. Column properties hold the row's values and raise change notices so
' the data context can track edits. Association properties tie the movement to its unit, location,
' permission and batch, and to other movements through three self-links (reversal, batch, return),
' keeping each reference, its key column and the opposite EntitySet in step. The display region
' reads these values and passes quantity and cost formatting to the unit's tbl_MetricSystemUnit;
' some of its properties open their own data context or media data set on every read. A
' foreign-key column can't be set directly once its association is loaded or assigned, so such
' keys have to be changed through the association property.
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources
Imports System.Linq
Imports System.Runtime.CompilerServices
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryMovement")>  _
Partial Public Class tbl_InventoryMovement
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared PropertyChangingEventArgs with an empty property name is reused for every
	''' changing notice, so PropertyChanging listeners learn only that some property is about to
	''' change, not which one.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_InventoryLocationID As Integer
	
	Private _col_InventoryUnitID As Integer
	
	''' <summary>
	''' Quantity handed unchanged to the unit's tbl_MetricSystemUnit by every conversion, formatting
	''' and cost helper in the display region.
	''' </summary>
	Private _col_Movement As Integer
	
	Private _col_MovementTypeEnumID As Integer
	
	Private _col_MovementDate As Date
	
	Private _col_UserID As Integer
	
	Private _col_MovementDocumentIDPVB As System.Nullable(Of Integer)
	
	''' <summary>
	''' Holds a table name; the display properties recognise only tbl_BillSub,
	''' tbl_InventoryOrderDeliveryDetail and tbl_InventoryStockCountItem, and read
	''' _col_MovementTransactionEvidenceID as the row id in that table.
	''' </summary>
	Private _col_MovementTransactionEvidenceType As String
	
	Private _col_MovementTransactionEvidenceID As System.Nullable(Of Integer)
	
	Private _col_ReversalOfMovementID As System.Nullable(Of Integer)
	
	Private _col_UnitCost As Decimal
	
	Private _col_StockSnapshot As Integer
	
	Private _col_BatchID As System.Nullable(Of Integer)
	
	Private _col_BatchLeft As System.Nullable(Of Integer)
	
	Private _col_ReturnOfMovementID As System.Nullable(Of Integer)
	
	Private _col_InventoryPermissionID As Integer
	
	''' <summary>
	''' Batch row whose col_BatchID matches this movement's col_ID; this side holds no key column
	''' for it.
	''' </summary>
	Private _tbl_InventoryBatch As Global.System.Data.Linq.EntityRef(Of tbl_InventoryBatch)
	
	''' <summary>
	''' Child movements whose col_ReversalOfMovementID, col_BatchID or col_ReturnOfMovementID equals
	''' this col_ID, exposed as Reversals, BatchMovements and Returns respectively.
	''' </summary>
	Private _tbl_InventoryMovements As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)
	
	Private _tbl_InventoryMovements1 As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)
	
	Private _tbl_InventoryMovements2 As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)
	
	''' <summary>
	''' Parent references matching those three sets, exposed as tbl_InventoryMovement, Batch and
	''' MovementOut, each backed by one of the three nullable key columns.
	''' </summary>
	Private _tbl_InventoryMovement As Global.System.Data.Linq.EntityRef(Of tbl_InventoryMovement)
	
	Private _tbl_InventoryMovement1 As Global.System.Data.Linq.EntityRef(Of tbl_InventoryMovement)
	
	Private _tbl_InventoryMovement2 As Global.System.Data.Linq.EntityRef(Of tbl_InventoryMovement)
	
	Private _tbl_InventoryUnit As Global.System.Data.Linq.EntityRef(Of tbl_InventoryUnit)
	
	Private _tbl_InventoryLocation As Global.System.Data.Linq.EntityRef(Of tbl_InventoryLocation)
	
	Private _tbl_InventoryUnitLocalPermission As Global.System.Data.Linq.EntityRef(Of tbl_InventoryUnitLocalPermission)
	
    ''' <summary>
    ''' Gives EntityBase the primary key; before the row is inserted this is whatever col_ID holds,
    ''' 0 unless set, because the database generates the real value.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#Region "Display Values"

    ''' <summary>
    ''' Maps the stored table name to a localized label; any value not listed, including Nothing,
    ''' falls to Case Else and gives an empty string.
    ''' </summary>
    Public ReadOnly Property col_TransactionEvidenceTypeDisplayText As String
        Get
            Select Case col_MovementTransactionEvidenceType
                Case "tbl_BillSub"
                    Return StringsRes.Bill
                Case "tbl_InventoryOrderDeliveryDetail"
                    Return GlossaryRes.Delivery
                Case "tbl_InventoryStockCountItem"
                    Return StringsRes.InventoryStockCount
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Looks up the evidence row by id in a new TorriTixDataContext opened and disposed on each
    ''' read, and returns a short reference for it: the bill's displayed number, the purchase
    ''' order's displayed number for a delivery detail, or the completion date of the stock count. A
    ''' missing id, an unknown type, a missing row or a count without a completion date all end at
    ''' the final empty string.
    ''' </summary>
    Public ReadOnly Property col_TransactionEvidenceDisplayText As String
        Get
            If Not col_MovementTransactionEvidenceID.HasValue Then
                Return ""
            ElseIf col_MovementTransactionEvidenceType = "tbl_BillSub" Then
                Using db As New TorriTixDataContext
                    Dim billsub As tbl_BillSub = db.tbl_BillSubs.FirstOrDefault(Function(e) e.col_ID = col_MovementTransactionEvidenceID.Value)
                    If billsub IsNot Nothing Then
                        ' The navigation to the bill runs inside the Using block, so the context
                        ' is still open when the related row is read; the Return leaves the block
                        ' and disposes the context afterwards.
                        Return billsub.tbl_Bill.col_BillNumberDisplayed
                    End If
                End Using
            ElseIf col_MovementTransactionEvidenceType = "tbl_InventoryOrderDeliveryDetail" Then
                Using db As New TorriTixDataContext
                    Dim deliveryDetail As tbl_InventoryOrderDeliveryDetail = db.tbl_InventoryOrderDeliveryDetails.FirstOrDefault(Function(e) e.col_ID = col_MovementTransactionEvidenceID.Value)
                    If deliveryDetail IsNot Nothing Then
                        ' Two navigations, delivery detail to delivery to purchase order, both
                        ' resolved while the context is open.
                        Return deliveryDetail.tbl_InventoryOrderDelivery.tbl_InventoryPurchaseOrder.col_OrderNoDisplayed
                    End If
                End Using
            ElseIf col_MovementTransactionEvidenceType = "tbl_InventoryStockCountItem" Then
                Using db As New TorriTixDataContext
                    Dim stockcounditem As tbl_InventoryStockCountItem = db.tbl_InventoryStockCountItems.FirstOrDefault(Function(e) e.col_ID = col_MovementTransactionEvidenceID.Value)
                    If stockcounditem IsNot Nothing Then
                        If stockcounditem.tbl_InventoryStockCount.col_DateCompleted.HasValue Then
                            ' "d" is the short date pattern of the current culture, so the same
                            ' date prints differently per culture.
                            Return stockcounditem.tbl_InventoryStockCount.col_DateCompleted.Value.ToString("d")
                        End If
                    End If
                End Using
            End If
            ' Reached by every path that didn't return a value above.
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Combines label and reference as "Label (Reference)"; for example a bill evidence whose bill
    ''' number displays as 1045 yields the Bill resource text followed by " (1045)". Each part is
    ''' read once into a local, and the reference read queries the database. If either part is blank
    ''' the result is Nothing rather than an empty string, so callers must allow null.
    ''' </summary>
    Public ReadOnly Property col_TransactionEvidenceInfo As String
        Get
            Dim TransactionEvidenceTypeDisplayText As String = col_TransactionEvidenceTypeDisplayText
            Dim TransactionEvidenceDisplayText As String = col_TransactionEvidenceDisplayText
            If Not String.IsNullOrWhiteSpace(TransactionEvidenceTypeDisplayText) AndAlso Not String.IsNullOrWhiteSpace(TransactionEvidenceDisplayText) Then
                Return TransactionEvidenceTypeDisplayText & " (" & TransactionEvidenceDisplayText & ")"
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Same text as col_DisplayValue.
    ''' </summary>
    Public ReadOnly Property DisplayValue As String
        Get
            Return col_DisplayValue
        End Get
    End Property

    ''' <summary>
    ''' Formats col_Movement with no derived unit chosen, leaving the choice to
    ''' tbl_MetricSystemUnit.GetDisplayValue.
    ''' </summary>
    Public ReadOnly Property col_DisplayValue As String
        Get
            Return Me.GetDisplayValue(Nothing)
        End Get
    End Property
	
	''' <summary>
	''' Unit cost for the default derived unit of col_Movement; see GetUnitCostScaled.
	''' </summary>
	Public ReadOnly Property col_UnitCostScaled As Decimal
        Get
            Return Me.GetUnitCostScaled()
        End Get
    End Property

    ''' <summary>
    ''' Formats the stock level stored with the movement the same way col_Movement is formatted;
    ''' tbl_InventoryUnit and its metric unit are dereferenced without a check, so both must be
    ''' present.
    ''' </summary>
    Public ReadOnly Property col_StockSnapshotDisplayValue As String
        Get
            Return Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDisplayValue(col_StockSnapshot, Nothing, Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Empty when no col_BatchLeft is stored, otherwise formatted like the stock snapshot.
    ''' </summary>
    Public ReadOnly Property col_BatchLeftDisplayValue As String
        Get
            If col_BatchLeft.HasValue Then
                Return Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDisplayValue(col_BatchLeft.Value, Nothing, Nothing)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' True only when a document id is set, the media row exists and its content length isn't
    ''' exactly 4. Each read opens and disposes a BinariesMediaDataSet and fetches the row, so
    ''' repeated reads repeat the lookup.
    ''' </summary>
    Public ReadOnly Property col_HasValidDocument As Boolean
        Get
            If Not col_MovementDocumentIDPVB.HasValue Then
                Return False
            End If
            Using ds = New Bll.BinariesMediaDataSet
                Dim dbDocument As BinariesMediaDataSet.tbl_MediaRow = ds.GetMediaRowById(col_MovementDocumentIDPVB.Value)
                ' A content length of exactly 4 is treated the same as a missing row.
                If dbDocument Is Nothing OrElse dbDocument.col_Content.Length = 4 Then
                    Return False
                End If
                Return True
            End Using
        End Get
    End Property

    ''' <summary>
    ''' Chooses the link text for the document column: empty for movements evidenced by a bill
    ''' sub-row or whose type id is 200, the open-document text when the stored document is valid,
    ''' the add-document text when an id is set but the document isn't valid, and empty when no
    ''' document id is set.
    ''' </summary>
    Public ReadOnly Property col_DocumentDisplayText As String
        Get
            If Me.col_MovementTransactionEvidenceType = "tbl_BillSub" OrElse Me.col_MovementTypeEnumID = 200 Then
                Return String.Empty
            Else
                ' When the first test fails, the ElseIf evaluates col_HasValidDocument again, so
                ' an id with an invalid document makes two media lookups.
                If col_MovementDocumentIDPVB.HasValue AndAlso col_HasValidDocument Then
                    Return StringsRes.InventoryOpenDocument
                ElseIf col_MovementDocumentIDPVB.HasValue AndAlso Not col_HasValidDocument Then
                    Return StringsRes.InventoryAddDocument
                End If
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' True when the Reversals set holds at least one movement naming this one in
    ''' col_ReversalOfMovementID; reading Count makes the EntitySet load its contents if it hasn't
    ''' yet.
    ''' </summary>
    Public ReadOnly Property col_HasReversal As Boolean
        Get
            Return Reversals.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Only perishable units with a batch that has an expiry date give text, formatted with the
    ''' default DateTime.ToString of the current culture; everything else gives an empty string.
    ''' tbl_InventoryUnit is read before any null check, so it must be present.
    ''' </summary>
    Public ReadOnly Property col_ExpiryDate As String
        Get
            If Me.tbl_InventoryUnit.col_IsPerishable AndAlso Me.tbl_InventoryBatch IsNot Nothing AndAlso Me.tbl_InventoryBatch.col_ExpiryDate.HasValue Then
                Return Me.tbl_InventoryBatch.col_ExpiryDate.Value.ToString
            End If
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' This and the next two helpers each pass col_Movement and the optional derived unit to this
    ''' movement's tbl_MetricSystemUnit, so tbl_InventoryUnit and its metric unit must be loaded or
    ''' assigned; Nothing leaves the unit choice to that class.
    ''' </summary>
    Public Function ConvertToDerivedUnitValue(Optional pDerivedUnit As tbl_MetricSystemDerivedUnit = Nothing) As Decimal
        Return Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(col_Movement, pDerivedUnit)
    End Function

    Public Function GetDerivedUnitName(Optional pDerivedUnit As tbl_MetricSystemDerivedUnit = Nothing) As String
        Return Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDerivedUnitName(col_Movement, pDerivedUnit)
    End Function

    Public Function GetDisplayValue(Optional pDerivedUnit As tbl_MetricSystemDerivedUnit = Nothing) As String
        Return Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDisplayValue(col_Movement, pDerivedUnit, Nothing)
    End Function

    ''' <summary>
    ''' Multiplies the stored unit cost by a derived unit's ratio, converting col_Ratio to Decimal
    ''' so the product is computed in Decimal. For example a unit cost of 0.002 with a ratio of 1000
    ''' gives 2.
    ''' </summary>
    Public Function GetUnitCostScaled(Optional pDerivedUnit As tbl_MetricSystemDerivedUnit = Nothing) As Decimal
        If pDerivedUnit Is Nothing Then
            ' With no unit passed, the default derived unit for col_Movement supplies the ratio;
            ' its result is used without a null check, so it must return a unit.
            Return col_UnitCost * CDec(Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDefaultDerivedUnit(col_Movement).col_Ratio)
        Else
            Return col_UnitCost * CDec(pDerivedUnit.col_Ratio)
        End If
    End Function

#End Region
	
	''' <summary>
	''' Each EntitySet gets attach and detach callbacks that set the child's back reference when
	''' items are added or removed, and each EntityRef starts empty.
	''' </summary>
	Public Sub New()
		MyBase.New
		' A default EntityRef has no loaded or assigned value, which is what lets the foreign-key
		' column setters accept values until an association is set or loaded.
		Me._tbl_InventoryBatch = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_InventoryBatch))
		Me._tbl_InventoryMovements = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)(AddressOf Me.attach_tbl_InventoryMovements, AddressOf Me.detach_tbl_InventoryMovements)
		Me._tbl_InventoryMovements1 = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)(AddressOf Me.attach_tbl_InventoryMovements1, AddressOf Me.detach_tbl_InventoryMovements1)
		Me._tbl_InventoryMovements2 = New Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)(AddressOf Me.attach_tbl_InventoryMovements2, AddressOf Me.detach_tbl_InventoryMovements2)
		Me._tbl_InventoryMovementDetails = New Global.System.Data.Linq.EntitySet(Of tbl_inventoryMovementDetail)(AddressOf Me.attach_tbl_InventoryMovementDetails, AddressOf Me.detach_tbl_InventoryMovementDetails)
		Me._tbl_InventoryMovement = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_InventoryMovement))
		Me._tbl_InventoryMovement1 = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_InventoryMovement))
		Me._tbl_InventoryMovement2 = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_InventoryMovement))
		Me._tbl_InventoryUnit = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_InventoryUnit))
		Me._tbl_InventoryLocation = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_InventoryLocation))
		Me._tbl_InventoryUnitLocalPermission = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_InventoryUnitLocalPermission))
	End Sub
	
	''' <summary>
	''' The database assigns the identity and AutoSync.OnInsert copies it back into _col_ID after
	''' the row is inserted; the association setters of child movements read this col_ID when
	''' linking to it.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Each column setter raises PropertyChanging and PropertyChanged only when the value
			' differs, so assigning the current value causes no change tracking.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryLocationID", DbType:="Int NOT NULL")>  _
	Public Property col_InventoryLocationID() As Integer
		Get
			Return Me._col_InventoryLocationID
		End Get
		Set
			If ((Me._col_InventoryLocationID = value)  _
						= false) Then
				' The key column is frozen while tbl_InventoryLocation is loaded or assigned;
				' change it through that property, which writes the key field directly.
				If Me._tbl_InventoryLocation.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_InventoryLocationID = value
				Me.SendPropertyChanged("col_InventoryLocationID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryUnitID", DbType:="Int NOT NULL")>  _
	Public Property col_InventoryUnitID() As Integer
		Get
			Return Me._col_InventoryUnitID
		End Get
		Set
			If ((Me._col_InventoryUnitID = value)  _
						= false) Then
				' Frozen in the same way while tbl_InventoryUnit is loaded or assigned.
				If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_InventoryUnitID = value
				Me.SendPropertyChanged("col_InventoryUnitID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Movement", DbType:="Int NOT NULL")>  _
	Public Property col_Movement() As Integer
		Get
			Return Me._col_Movement
		End Get
		Set
			If ((Me._col_Movement = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Movement = value
				Me.SendPropertyChanged("col_Movement")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MovementTypeEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_MovementTypeEnumID() As Integer
		Get
			Return Me._col_MovementTypeEnumID
		End Get
		Set
			If ((Me._col_MovementTypeEnumID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_MovementTypeEnumID = value
				Me.SendPropertyChanged("col_MovementTypeEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MovementDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_MovementDate() As Date
		Get
			Return Me._col_MovementDate
		End Get
		Set
			If ((Me._col_MovementDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_MovementDate = value
				Me.SendPropertyChanged("col_MovementDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
	Public Property col_UserID() As Integer
		Get
			Return Me._col_UserID
		End Get
		Set
			If ((Me._col_UserID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MovementDocumentIDPVB", DbType:="Int")>  _
	Public Property col_MovementDocumentIDPVB() As System.Nullable(Of Integer)
		Get
			Return Me._col_MovementDocumentIDPVB
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal and Nothing against a value as
			' different, so clearing an already empty id raises no notices.
			If (Me._col_MovementDocumentIDPVB.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_MovementDocumentIDPVB = value
				Me.SendPropertyChanged("col_MovementDocumentIDPVB")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MovementTransactionEvidenceType", DbType:="NVarChar(50)")>  _
	Public Property col_MovementTransactionEvidenceType() As String
		Get
			Return Me._col_MovementTransactionEvidenceType
		End Get
		Set
			' Shared String.Equals accepts Nothing on either side and compares ordinally, so a
			' change only in letter case still counts as a change.
			If (String.Equals(Me._col_MovementTransactionEvidenceType, value) = false) Then
				Me.SendPropertyChanging
				Me._col_MovementTransactionEvidenceType = value
				Me.SendPropertyChanged("col_MovementTransactionEvidenceType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MovementTransactionEvidenceID", DbType:="Int")>  _
	Public Property col_MovementTransactionEvidenceID() As System.Nullable(Of Integer)
		Get
			Return Me._col_MovementTransactionEvidenceID
		End Get
		Set
			If (Me._col_MovementTransactionEvidenceID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_MovementTransactionEvidenceID = value
				Me.SendPropertyChanged("col_MovementTransactionEvidenceID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReversalOfMovementID", DbType:="Int")>  _
	Public Property col_ReversalOfMovementID() As System.Nullable(Of Integer)
		Get
			Return Me._col_ReversalOfMovementID
		End Get
		Set
			If (Me._col_ReversalOfMovementID.Equals(value) = false) Then
				' Once tbl_InventoryMovement is loaded or assigned, this key can only change through tbl_InventoryMovement.
				If Me._tbl_InventoryMovement.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ReversalOfMovementID = value
				Me.SendPropertyChanged("col_ReversalOfMovementID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UnitCost", DbType:="Money NOT NULL")>  _
	Public Property col_UnitCost() As Decimal
		Get
			Return Me._col_UnitCost
		End Get
		Set
			If ((Me._col_UnitCost = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_UnitCost = value
				Me.SendPropertyChanged("col_UnitCost")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StockSnapshot", DbType:="Int NOT NULL")>  _
	Public Property col_StockSnapshot() As Integer
		Get
			Return Me._col_StockSnapshot
		End Get
		Set
			If ((Me._col_StockSnapshot = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_StockSnapshot = value
				Me.SendPropertyChanged("col_StockSnapshot")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BatchID", DbType:="Int")>  _
	Public Property col_BatchID() As System.Nullable(Of Integer)
		Get
			Return Me._col_BatchID
		End Get
		Set
			If (Me._col_BatchID.Equals(value) = false) Then
				' The batch key is guarded by Batch, the self-reference whose ThisKey is
				' col_BatchID.
				If Me._tbl_InventoryMovement1.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_BatchID = value
				Me.SendPropertyChanged("col_BatchID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BatchLeft", DbType:="Int")>  _
	Public Property col_BatchLeft() As System.Nullable(Of Integer)
		Get
			Return Me._col_BatchLeft
		End Get
		Set
			If (Me._col_BatchLeft.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_BatchLeft = value
				Me.SendPropertyChanged("col_BatchLeft")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReturnOfMovementID", DbType:="Int")>  _
	Public Property col_ReturnOfMovementID() As System.Nullable(Of Integer)
		Get
			Return Me._col_ReturnOfMovementID
		End Get
		Set
			If (Me._col_ReturnOfMovementID.Equals(value) = false) Then
				' Guarded by MovementOut, the self-reference built on col_ReturnOfMovementID.
				If Me._tbl_InventoryMovement2.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ReturnOfMovementID = value
				Me.SendPropertyChanged("col_ReturnOfMovementID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryPermissionID", DbType:="Int NOT NULL")>  _
	Public Property col_InventoryPermissionID() As Integer
		Get
			Return Me._col_InventoryPermissionID
		End Get
		Set
			If ((Me._col_InventoryPermissionID = value)  _
						= false) Then
				' Guarded by tbl_InventoryUnitLocalPermission, which is keyed on
				' col_InventoryPermissionID.
				If Me._tbl_InventoryUnitLocalPermission.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_InventoryPermissionID = value
				Me.SendPropertyChanged("col_InventoryPermissionID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' One-to-one link to the batch row whose col_BatchID matches this col_ID; as it isn't a
	''' foreign key on this side, setting it changes no column here and only updates the batch's
	''' tbl_InventoryMovement back reference.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryMovement_tbl_InventoryBatch", Storage:="_tbl_InventoryBatch", ThisKey:="col_ID", OtherKey:="col_BatchID", IsUnique:=true, IsForeignKey:=false)>  _
	Public Property tbl_InventoryBatch() As tbl_InventoryBatch
		Get
			Return Me._tbl_InventoryBatch.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryBatch = Me._tbl_InventoryBatch.Entity
			' The body also runs when the reference was never loaded or assigned, even if the
			' value equals the current Nothing, which marks the reference as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryBatch.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' This side is emptied before the old batch is touched, so any call back into
					' this setter with Nothing finds an assigned Nothing and does nothing.
					Me._tbl_InventoryBatch.Entity = Nothing
					previousValue.tbl_InventoryMovement = Nothing
				End If
				Me._tbl_InventoryBatch.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_InventoryMovement = Me
				End If
				Me.SendPropertyChanged("tbl_InventoryBatch")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Setting the property replaces the contents of the existing EntitySet through Assign rather
	''' than swapping the set object.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryMovement_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_ReversalOfMovementID")>  _
	Public Property Reversals() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)
		Get
			Return Me._tbl_InventoryMovements
		End Get
		Set
			Me._tbl_InventoryMovements.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Movements whose col_BatchID points at this movement; the other side of Batch.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryMovement_tbl_InventoryMovement1", Storage:="_tbl_InventoryMovements1", ThisKey:="col_ID", OtherKey:="col_BatchID")>  _
	Public Property BatchMovements() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)
		Get
			Return Me._tbl_InventoryMovements1
		End Get
		Set
			Me._tbl_InventoryMovements1.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Movements whose col_ReturnOfMovementID points at this movement; the other side of
	''' MovementOut.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryMovement_tbl_InventoryMovement2", Storage:="_tbl_InventoryMovements2", ThisKey:="col_ID", OtherKey:="col_ReturnOfMovementID")>  _
	Public Property Returns() As Global.System.Data.Linq.EntitySet(Of tbl_InventoryMovement)
		Get
			Return Me._tbl_InventoryMovements2
		End Get
		Set
			Me._tbl_InventoryMovements2.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Movement that this one reverses, through col_ReversalOfMovementID; the inverse of Reversals.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryMovement_tbl_InventoryMovement", Storage:="_tbl_InventoryMovement", ThisKey:="col_ReversalOfMovementID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventoryMovement() As tbl_InventoryMovement
		Get
			Return Me._tbl_InventoryMovement.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryMovement = Me._tbl_InventoryMovement.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryMovement.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The old reference is cleared before Remove, and the new one set before Add,
					' so the detach and attach callbacks, which set tbl_InventoryMovement back on this entity, find
					' it already in place and do nothing instead of recursing.
					Me._tbl_InventoryMovement.Entity = Nothing
					previousValue.Reversals.Remove(Me)
				End If
				Me._tbl_InventoryMovement.Entity = value
				If (Not (value) Is Nothing) Then
					value.Reversals.Add(Me)
					' The key field is written directly, skipping the col_ReversalOfMovementID
					' setter, which would throw now that the reference is assigned; no separate
					' notice is raised for the key column.
					Me._col_ReversalOfMovementID = value.col_ID
				Else
					Me._col_ReversalOfMovementID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_InventoryMovement")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Movement this one belongs to by batch, through col_BatchID; it uses the same clear, remove,
	''' assign, add order as tbl_InventoryMovement.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryMovement_tbl_InventoryMovement1", Storage:="_tbl_InventoryMovement1", ThisKey:="col_BatchID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property Batch() As tbl_InventoryMovement
		Get
			Return Me._tbl_InventoryMovement1.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryMovement = Me._tbl_InventoryMovement1.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryMovement1.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_InventoryMovement1.Entity = Nothing
					previousValue.BatchMovements.Remove(Me)
				End If
				Me._tbl_InventoryMovement1.Entity = value
				If (Not (value) Is Nothing) Then
					value.BatchMovements.Add(Me)
					' The key is copied from the parent's col_ID at assignment time, so it holds
					' whatever col_ID the parent has at that moment.
					Me._col_BatchID = value.col_ID
				Else
					Me._col_BatchID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("Batch")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Movement that this one returns, through col_ReturnOfMovementID; the inverse of Returns.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryMovement_tbl_InventoryMovement2", Storage:="_tbl_InventoryMovement2", ThisKey:="col_ReturnOfMovementID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property MovementOut() As tbl_InventoryMovement
		Get
			Return Me._tbl_InventoryMovement2.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryMovement = Me._tbl_InventoryMovement2.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryMovement2.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_InventoryMovement2.Entity = Nothing
					previousValue.Returns.Remove(Me)
				End If
				Me._tbl_InventoryMovement2.Entity = value
				If (Not (value) Is Nothing) Then
					value.Returns.Add(Me)
					Me._col_ReturnOfMovementID = value.col_ID
				Else
					Me._col_ReturnOfMovementID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("MovementOut")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Required parent unit. Because DeleteOnNull is set, LINQ to SQL deletes this movement on
	''' submit once the reference is set to Nothing.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryMovement", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=true, DeleteRule:="CASCADE", DeleteOnNull:=true)>  _
	Public Property tbl_InventoryUnit() As tbl_InventoryUnit
		Get
			Return Me._tbl_InventoryUnit.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_InventoryUnit.Entity = Nothing
					previousValue.tbl_InventoryMovements.Remove(Me)
				End If
				Me._tbl_InventoryUnit.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_InventoryMovements.Add(Me)
					Me._col_InventoryUnitID = value.col_ID
				Else
					' An Integer key can't hold Nothing, so clearing the reference writes 0 to
					' col_InventoryUnitID.
					Me._col_InventoryUnitID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_InventoryUnit")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same rules as tbl_InventoryUnit: clearing writes 0 to col_InventoryLocationID, and
	''' DeleteOnNull marks the movement for deletion on submit.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryMovement", Storage:="_tbl_InventoryLocation", ThisKey:="col_InventoryLocationID", OtherKey:="col_ID", IsForeignKey:=true, DeleteRule:="CASCADE", DeleteOnNull:=true)>  _
	Public Property tbl_InventoryLocation() As tbl_InventoryLocation
		Get
			Return Me._tbl_InventoryLocation.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocation.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_InventoryLocation.Entity = Nothing
					previousValue.tbl_InventoryMovements.Remove(Me)
				End If
				Me._tbl_InventoryLocation.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_InventoryMovements.Add(Me)
					Me._col_InventoryLocationID = value.col_ID
				Else
					Me._col_InventoryLocationID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_InventoryLocation")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Unlike the unit and location links, no DeleteOnNull is declared, so clearing this one only
	''' sets col_InventoryPermissionID to 0.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnitLocalPermission_tbl_InventoryMovement", Storage:="_tbl_InventoryUnitLocalPermission", ThisKey:="col_InventoryPermissionID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventoryUnitLocalPermission() As tbl_InventoryUnitLocalPermission
		Get
			Return Me._tbl_InventoryUnitLocalPermission.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryUnitLocalPermission = Me._tbl_InventoryUnitLocalPermission.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryUnitLocalPermission.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_InventoryUnitLocalPermission.Entity = Nothing
					previousValue.tbl_InventoryMovements.Remove(Me)
				End If
				Me._tbl_InventoryUnitLocalPermission.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_InventoryMovements.Add(Me)
					Me._col_InventoryPermissionID = value.col_ID
				Else
					Me._col_InventoryPermissionID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_InventoryUnitLocalPermission")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Called before every field write, so the data context gets to record the original state
	''' before a change.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent) Is Nothing) = false Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Creates new arguments on each call; association setters pass the association name, never the
	''' key column they also write.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent) Is Nothing) = false Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Runs when an item is added to Reversals.
	''' </summary>
	Private Sub attach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement)
		Me.SendPropertyChanging
		' Setting tbl_InventoryMovement also writes this movement's ID into the child's col_ReversalOfMovementID.
		entity.tbl_InventoryMovement = Me
	End Sub
	
	''' <summary>
	''' Runs when an item is removed from Reversals; clearing the child's reference also sets its
	''' col_ReversalOfMovementID to Nothing.
	''' </summary>
	Private Sub detach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement)
		Me.SendPropertyChanging
		entity.tbl_InventoryMovement = Nothing
	End Sub
	
	''' <summary>
	''' Callbacks for BatchMovements: adding or removing sets the child's Batch, which keeps its
	''' col_BatchID in step.
	''' </summary>
	Private Sub attach_tbl_InventoryMovements1(ByVal entity As tbl_InventoryMovement)
		Me.SendPropertyChanging
		entity.Batch = Me
	End Sub
	
	Private Sub detach_tbl_InventoryMovements1(ByVal entity As tbl_InventoryMovement)
		Me.SendPropertyChanging
		entity.Batch = Nothing
	End Sub
	
	''' <summary>
	''' Callbacks for Returns, keeping each child's MovementOut and col_ReturnOfMovementID in step.
	''' </summary>
	Private Sub attach_tbl_InventoryMovements2(ByVal entity As tbl_InventoryMovement)
		Me.SendPropertyChanging
		entity.MovementOut = Me
	End Sub
	
	Private Sub detach_tbl_InventoryMovements2(ByVal entity As tbl_InventoryMovement)
		Me.SendPropertyChanging
		entity.MovementOut = Nothing
	End Sub

End Class
