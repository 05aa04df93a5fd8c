#Region "Using directives"
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
#End Region

<Table(Name:="dbo.tbl_AccountClient")> _
Public Class tbl_AccountClient
	Inherits EntityBase
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_ReportLayoutBottomID As System.Nullable(Of Integer)
	
	Private _col_ReportLayoutHeadingID As System.Nullable(Of Integer)
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_Description As String
	
	Private _col_ExternalClientDepartment As String
	
	Private _col_ExternalClientKey As String
	
	Private _col_ExternalClientProject As String
	
	Private _col_InternalClientKey As String
	
	Private _col_InvoiceAddress As String
	
	Private _col_InvoiceAmountLimit As System.Nullable(Of Decimal)
	
	Private _col_InvoiceName As String
	
	Private _col_InvoicePayTerm As System.Nullable(Of Integer)
	
	Private _col_InvoiceZipCodeID As System.Nullable(Of Integer)
	
	Private _col_IsInDutyOfTax As Integer
	
	Private _col_Name As String
	
	Private _col_OrgNo As String
	
	Private _col_Prefix As String
	
	Private _col_EnterpriseName As String
	
	Private _col_IsInActive As Integer
	
	Private _col_IsSaleAllowed As Integer
	
	Private _col_InvoiceFee As System.Nullable(Of Decimal)
	
	Private _col_NextCashRegReconcilationNumber As System.Nullable(Of Integer)
	
	Private _col_PayTerminalOperatorId As String
	
	Private _col_AccountingLockedDate As System.Nullable(Of Date)
	
	Private _tbl_AccountClientAccountDeviations As EntitySet(Of tbl_AccountClientAccountDeviation)
	
	Private _tbl_AccountClientBankAccounts As EntitySet(Of tbl_AccountClientBankAccount)
	
	Private _tbl_AccountClientLedgerExports As EntitySet(Of tbl_AccountClientLedgerExport)
	
	Private _tbl_Bills As EntitySet(Of tbl_Bill)
	
	Private _tbl_CleanCashSettings As EntitySet(Of tbl_CleanCashSetting)
	
	Private _tbl_ContactAccountClients As EntitySet(Of tbl_ContactAccountClient)
	
	Private _tbl_InventoryItems As EntitySet(Of tbl_InventoryItem)
	
	Private _tbl_InventoryItemCategories As EntitySet(Of tbl_InventoryItemCategory)
	
	Private _tbl_InventoryPurchaseOrders As EntitySet(Of tbl_InventoryPurchaseOrder)
	
	Private _tbl_InventorySettingsByAccountingEntities As EntitySet(Of tbl_InventorySettingsByAccountingEntity)
	
	Private _tbl_InventoryWarehouses As EntitySet(Of tbl_InventoryWarehouse)
	
	Private _tbl_SentralLabProjects As EntitySet(Of tbl_SentralLabProject)
	
	Private _tbl_UserAccountClients As EntitySet(Of tbl_UserAccountClient)
	
	Private _tbl_WsServiceUserNames As EntitySet(Of tbl_WsServiceUserName)
	
	Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)
	
	Private _tbl_ReportLayout As EntityRef(Of tbl_ReportLayout)

	Private _tbl_ReportLayout1 As EntityRef(Of tbl_ReportLayout)
	
	Public Overrides Function GetID() As Integer
        Return col_ID
	End Function

	Public Sub New()
		Me._tbl_AccountClientAccountDeviations = New EntitySet(Of tbl_AccountClientAccountDeviation)(New Action(Of tbl_AccountClientAccountDeviation)(AddressOf Me.attach_tbl_AccountClientAccountDeviations), New Action(Of tbl_AccountClientAccountDeviation)(AddressOf Me.detach_tbl_AccountClientAccountDeviations))
		Me._tbl_AccountClientBankAccounts = New EntitySet(Of tbl_AccountClientBankAccount)(New Action(Of tbl_AccountClientBankAccount)(AddressOf Me.attach_tbl_AccountClientBankAccounts), New Action(Of tbl_AccountClientBankAccount)(AddressOf Me.detach_tbl_AccountClientBankAccounts))
		Me._tbl_AccountClientLedgerExports = New EntitySet(Of tbl_AccountClientLedgerExport)(New Action(Of tbl_AccountClientLedgerExport)(AddressOf Me.attach_tbl_AccountClientLedgerExports), New Action(Of tbl_AccountClientLedgerExport)(AddressOf Me.detach_tbl_AccountClientLedgerExports))
		Me._tbl_Bills = New EntitySet(Of tbl_Bill)(New Action(Of tbl_Bill)(AddressOf Me.attach_tbl_Bills), New Action(Of tbl_Bill)(AddressOf Me.detach_tbl_Bills))
		Me._tbl_CleanCashSettings = New EntitySet(Of tbl_CleanCashSetting)(New Action(Of tbl_CleanCashSetting)(AddressOf Me.attach_tbl_CleanCashSettings), New Action(Of tbl_CleanCashSetting)(AddressOf Me.detach_tbl_CleanCashSettings))
		Me._tbl_ContactAccountClients = New EntitySet(Of tbl_ContactAccountClient)(New Action(Of tbl_ContactAccountClient)(AddressOf Me.attach_tbl_ContactAccountClients), New Action(Of tbl_ContactAccountClient)(AddressOf Me.detach_tbl_ContactAccountClients))
		Me._tbl_InventoryItems = New EntitySet(Of tbl_InventoryItem)(New Action(Of tbl_InventoryItem)(AddressOf Me.attach_tbl_InventoryItems), New Action(Of tbl_InventoryItem)(AddressOf Me.detach_tbl_InventoryItems))
		Me._tbl_InventoryItemCategories = New EntitySet(Of tbl_InventoryItemCategory)(New Action(Of tbl_InventoryItemCategory)(AddressOf Me.attach_tbl_InventoryItemCategories), New Action(Of tbl_InventoryItemCategory)(AddressOf Me.detach_tbl_InventoryItemCategories))
		Me._tbl_InventoryPurchaseOrders = New EntitySet(Of tbl_InventoryPurchaseOrder)(New Action(Of tbl_InventoryPurchaseOrder)(AddressOf Me.attach_tbl_InventoryPurchaseOrders), New Action(Of tbl_InventoryPurchaseOrder)(AddressOf Me.detach_tbl_InventoryPurchaseOrders))
		Me._tbl_InventorySettingsByAccountingEntities = New EntitySet(Of tbl_InventorySettingsByAccountingEntity)(New Action(Of tbl_InventorySettingsByAccountingEntity)(AddressOf Me.attach_tbl_InventorySettingsByAccountingEntities), New Action(Of tbl_InventorySettingsByAccountingEntity)(AddressOf Me.detach_tbl_InventorySettingsByAccountingEntities))
		Me._tbl_InventoryWarehouses = New EntitySet(Of tbl_InventoryWarehouse)(New Action(Of tbl_InventoryWarehouse)(AddressOf Me.attach_tbl_InventoryWarehouses), New Action(Of tbl_InventoryWarehouse)(AddressOf Me.detach_tbl_InventoryWarehouses))
		Me._tbl_SentralLabProjects = New EntitySet(Of tbl_SentralLabProject)(New Action(Of tbl_SentralLabProject)(AddressOf Me.attach_tbl_SentralLabProjects), New Action(Of tbl_SentralLabProject)(AddressOf Me.detach_tbl_SentralLabProjects))
		Me._tbl_UserAccountClients = New EntitySet(Of tbl_UserAccountClient)(New Action(Of tbl_UserAccountClient)(AddressOf Me.attach_tbl_UserAccountClients), New Action(Of tbl_UserAccountClient)(AddressOf Me.detach_tbl_UserAccountClients))
		Me._tbl_WsServiceUserNames = New EntitySet(Of tbl_WsServiceUserName)(New Action(Of tbl_WsServiceUserName)(AddressOf Me.attach_tbl_WsServiceUserNames), New Action(Of tbl_WsServiceUserName)(AddressOf Me.detach_tbl_WsServiceUserNames))
		Me._tbl_ZipCode = New EntityRef(Of tbl_ZipCode)()
		Me._tbl_ReportLayout = New EntityRef(Of tbl_ReportLayout)()
        Me._tbl_ReportLayout1 = New EntityRef(Of tbl_ReportLayout)()
	End Sub
	
	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ReportLayoutBottomID", DbType:="Int")>  _
	Public Property col_ReportLayoutBottomID() As System.Nullable(Of Integer)
		Get
            Return Me._col_ReportLayoutBottomID
		End Get
		Set
			If (Me._col_ReportLayoutBottomID.Equals(value) = false) Then
                If Me._tbl_ReportLayout1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
				Me.SendPropertyChanging
                Me._col_ReportLayoutBottomID = value
                Me.SendPropertyChanged("col_ReportLayoutBottomID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ReportLayoutHeadingID", DbType:="Int")>  _
	Public Property col_ReportLayoutHeadingID() As System.Nullable(Of Integer)
		Get
			Return Me._col_ReportLayoutHeadingID
		End Get
		Set
			If (Me._col_ReportLayoutHeadingID.Equals(value) = false) Then
				If Me._tbl_ReportLayout.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ReportLayoutHeadingID = value
				Me.SendPropertyChanged("col_ReportLayoutHeadingID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_UserID", DbType:="Int")>  _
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
	
	<Column(Storage:="_col_Description", DbType:="NVarChar(MAX)")>  _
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
	
	<Column(Storage:="_col_ExternalClientDepartment", DbType:="NVarChar(50)")>  _
	Public Property col_ExternalClientDepartment() As String
		Get
			Return Me._col_ExternalClientDepartment
		End Get
		Set
			If (String.Equals(Me._col_ExternalClientDepartment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ExternalClientDepartment = value
				Me.SendPropertyChanged("col_ExternalClientDepartment")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ExternalClientKey", DbType:="NVarChar(50)")>  _
	Public Property col_ExternalClientKey() As String
		Get
			Return Me._col_ExternalClientKey
		End Get
		Set
			If (String.Equals(Me._col_ExternalClientKey, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ExternalClientKey = value
				Me.SendPropertyChanged("col_ExternalClientKey")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ExternalClientProject", DbType:="NVarChar(50)")>  _
	Public Property col_ExternalClientProject() As String
		Get
			Return Me._col_ExternalClientProject
		End Get
		Set
			If (String.Equals(Me._col_ExternalClientProject, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ExternalClientProject = value
				Me.SendPropertyChanged("col_ExternalClientProject")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_InternalClientKey", DbType:="NVarChar(50)")>  _
	Public Property col_InternalClientKey() As String
		Get
			Return Me._col_InternalClientKey
		End Get
		Set
			If (String.Equals(Me._col_InternalClientKey, value) = false) Then
				Me.SendPropertyChanging
				Me._col_InternalClientKey = value
				Me.SendPropertyChanged("col_InternalClientKey")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_InvoiceAddress", DbType:="NVarChar(250)")>  _
	Public Property col_InvoiceAddress() As String
		Get
			Return Me._col_InvoiceAddress
		End Get
		Set
			If (String.Equals(Me._col_InvoiceAddress, value) = false) Then
				Me.SendPropertyChanging
				Me._col_InvoiceAddress = value
				Me.SendPropertyChanged("col_InvoiceAddress")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_InvoiceAmountLimit", DbType:="Decimal(18,2)")>  _
	Public Property col_InvoiceAmountLimit() As System.Nullable(Of Decimal)
		Get
			Return Me._col_InvoiceAmountLimit
		End Get
		Set
			If (Me._col_InvoiceAmountLimit.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_InvoiceAmountLimit = value
				Me.SendPropertyChanged("col_InvoiceAmountLimit")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_InvoiceName", DbType:="NVarChar(50)")>  _
	Public Property col_InvoiceName() As String
		Get
			Return Me._col_InvoiceName
		End Get
		Set
			If (String.Equals(Me._col_InvoiceName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_InvoiceName = value
				Me.SendPropertyChanged("col_InvoiceName")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_InvoicePayTerm", DbType:="Int")>  _
	Public Property col_InvoicePayTerm() As System.Nullable(Of Integer)
		Get
			Return Me._col_InvoicePayTerm
		End Get
		Set
			If (Me._col_InvoicePayTerm.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_InvoicePayTerm = value
				Me.SendPropertyChanged("col_InvoicePayTerm")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_InvoiceZipCodeID", DbType:="Int")>  _
	Public Property col_InvoiceZipCodeID() As System.Nullable(Of Integer)
		Get
			Return Me._col_InvoiceZipCodeID
		End Get
		Set
			If (Me._col_InvoiceZipCodeID.Equals(value) = false) Then
				If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_InvoiceZipCodeID = value
				Me.SendPropertyChanged("col_InvoiceZipCodeID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsInDutyOfTax", DbType:="Int NOT NULL")>  _
	Public Property col_IsInDutyOfTax() As Integer
		Get
			Return Me._col_IsInDutyOfTax
		End Get
		Set
			If ((Me._col_IsInDutyOfTax = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsInDutyOfTax = value
				Me.SendPropertyChanged("col_IsInDutyOfTax")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Name", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)>  _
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
	
	<Column(Storage:="_col_OrgNo", DbType:="NVarChar(50)")>  _
	Public Property col_OrgNo() As String
		Get
			Return Me._col_OrgNo
		End Get
		Set
			If (String.Equals(Me._col_OrgNo, value) = false) Then
				Me.SendPropertyChanging
				Me._col_OrgNo = value
				Me.SendPropertyChanged("col_OrgNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Prefix", DbType:="NVarChar(10)")>  _
	Public Property col_Prefix() As String
		Get
			Return Me._col_Prefix
		End Get
		Set
			If (String.Equals(Me._col_Prefix, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Prefix = value
				Me.SendPropertyChanged("col_Prefix")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_EnterpriseName", DbType:="NVarChar(50)")>  _
	Public Property col_EnterpriseName() As String
		Get
			Return Me._col_EnterpriseName
		End Get
		Set
			If (String.Equals(Me._col_EnterpriseName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_EnterpriseName = value
				Me.SendPropertyChanged("col_EnterpriseName")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsInActive", DbType:="Int NOT NULL")>  _
	Public Property col_IsInActive() As Integer
		Get
			Return Me._col_IsInActive
		End Get
		Set
			If ((Me._col_IsInActive = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsInActive = value
				Me.SendPropertyChanged("col_IsInActive")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsSaleAllowed", DbType:="Int NOT NULL")>  _
	Public Property col_IsSaleAllowed() As Integer
		Get
			Return Me._col_IsSaleAllowed
		End Get
		Set
			If ((Me._col_IsSaleAllowed = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsSaleAllowed = value
				Me.SendPropertyChanged("col_IsSaleAllowed")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_InvoiceFee", DbType:="Money")>  _
	Public Property col_InvoiceFee() As System.Nullable(Of Decimal)
		Get
			Return Me._col_InvoiceFee
		End Get
		Set
			If (Me._col_InvoiceFee.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_InvoiceFee = value
				Me.SendPropertyChanged("col_InvoiceFee")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_NextCashRegReconcilationNumber", DbType:="Int")>  _
	Public Property col_NextCashRegReconcilationNumber() As System.Nullable(Of Integer)
		Get
			Return Me._col_NextCashRegReconcilationNumber
		End Get
		Set
			If (Me._col_NextCashRegReconcilationNumber.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_NextCashRegReconcilationNumber = value
				Me.SendPropertyChanged("col_NextCashRegReconcilationNumber")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_PayTerminalOperatorId", DbType:="NVarChar(50)")>  _
	Public Property col_PayTerminalOperatorId() As String
		Get
			Return Me._col_PayTerminalOperatorId
		End Get
		Set
			If (String.Equals(Me._col_PayTerminalOperatorId, value) = false) Then
				Me.SendPropertyChanging
				Me._col_PayTerminalOperatorId = value
				Me.SendPropertyChanged("col_PayTerminalOperatorId")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_AccountingLockedDate", DbType:="DateTime")>  _
	Public Property col_AccountingLockedDate() As System.Nullable(Of Date)
		Get
			Return Me._col_AccountingLockedDate
		End Get
		Set
			If (Me._col_AccountingLockedDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_AccountingLockedDate = value
				Me.SendPropertyChanged("col_AccountingLockedDate")
			End If
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_AccountClientAccountDeviation", Storage:="_tbl_AccountClientAccountDeviations", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_AccountClientAccountDeviations() As EntitySet(Of tbl_AccountClientAccountDeviation)
		Get
			Return Me._tbl_AccountClientAccountDeviations
		End Get
		Set
			Me._tbl_AccountClientAccountDeviations.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_AccountClientBankAccount", Storage:="_tbl_AccountClientBankAccounts", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_AccountClientBankAccounts() As EntitySet(Of tbl_AccountClientBankAccount)
		Get
			Return Me._tbl_AccountClientBankAccounts
		End Get
		Set
			Me._tbl_AccountClientBankAccounts.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_AccountClientLedgerExport", Storage:="_tbl_AccountClientLedgerExports", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_AccountClientLedgerExports() As EntitySet(Of tbl_AccountClientLedgerExport)
		Get
			Return Me._tbl_AccountClientLedgerExports
		End Get
		Set
			Me._tbl_AccountClientLedgerExports.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_Bill", Storage:="_tbl_Bills", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_Bills() As EntitySet(Of tbl_Bill)
		Get
			Return Me._tbl_Bills
		End Get
		Set
			Me._tbl_Bills.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_CleanCashSetting", Storage:="_tbl_CleanCashSettings", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_CleanCashSettings() As EntitySet(Of tbl_CleanCashSetting)
		Get
			Return Me._tbl_CleanCashSettings
		End Get
		Set
			Me._tbl_CleanCashSettings.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_ContactAccountClient", Storage:="_tbl_ContactAccountClients", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_ContactAccountClients() As EntitySet(Of tbl_ContactAccountClient)
		Get
			Return Me._tbl_ContactAccountClients
		End Get
		Set
			Me._tbl_ContactAccountClients.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_InventoryItem", Storage:="_tbl_InventoryItems", ThisKey:="col_ID", OtherKey:="col_AccountingEntityID")>  _
	Public Property tbl_InventoryItems() As EntitySet(Of tbl_InventoryItem)
		Get
			Return Me._tbl_InventoryItems
		End Get
		Set
			Me._tbl_InventoryItems.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_InventoryItemCategory", Storage:="_tbl_InventoryItemCategories", ThisKey:="col_ID", OtherKey:="col_AccountingEntityID")>  _
	Public Property tbl_InventoryItemCategories() As EntitySet(Of tbl_InventoryItemCategory)
		Get
			Return Me._tbl_InventoryItemCategories
		End Get
		Set
			Me._tbl_InventoryItemCategories.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryPurchaseOrders", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_InventoryPurchaseOrders() As EntitySet(Of tbl_InventoryPurchaseOrder)
		Get
			Return Me._tbl_InventoryPurchaseOrders
		End Get
		Set
			Me._tbl_InventoryPurchaseOrders.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_InventorySettingsByAccountingEntity", Storage:="_tbl_InventorySettingsByAccountingEntities", ThisKey:="col_ID", OtherKey:="col_AccountingEntityID")>  _
	Public Property tbl_InventorySettingsByAccountingEntities() As EntitySet(Of tbl_InventorySettingsByAccountingEntity)
		Get
			Return Me._tbl_InventorySettingsByAccountingEntities
		End Get
		Set
			Me._tbl_InventorySettingsByAccountingEntities.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_InventoryWarehouse", Storage:="_tbl_InventoryWarehouses", ThisKey:="col_ID", OtherKey:="col_AccountingEntityID")>  _
	Public Property tbl_InventoryWarehouses() As EntitySet(Of tbl_InventoryWarehouse)
		Get
			Return Me._tbl_InventoryWarehouses
		End Get
		Set
			Me._tbl_InventoryWarehouses.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_SentralLabProject", Storage:="_tbl_SentralLabProjects", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_SentralLabProjects() As EntitySet(Of tbl_SentralLabProject)
		Get
			Return Me._tbl_SentralLabProjects
		End Get
		Set
			Me._tbl_SentralLabProjects.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_UserAccountClient", Storage:="_tbl_UserAccountClients", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_UserAccountClients() As EntitySet(Of tbl_UserAccountClient)
		Get
			Return Me._tbl_UserAccountClients
		End Get
		Set
			Me._tbl_UserAccountClients.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_WsServiceUserName", Storage:="_tbl_WsServiceUserNames", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
	Public Property tbl_WsServiceUserNames() As EntitySet(Of tbl_WsServiceUserName)
		Get
			Return Me._tbl_WsServiceUserNames
		End Get
		Set
			Me._tbl_WsServiceUserNames.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_ZipCode_tbl_AccountClient", Storage:="_tbl_ZipCode", ThisKey:="col_InvoiceZipCodeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_ZipCode() As tbl_ZipCode
		Get
			Return Me._tbl_ZipCode.Entity
		End Get
		Set
			Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_ZipCode.Entity = Nothing
					previousValue.tbl_AccountClients.Remove(Me)
				End If
				Me._tbl_ZipCode.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_AccountClients.Add(Me)
					Me._col_InvoiceZipCodeID = value.col_ID
				Else
					Me._col_InvoiceZipCodeID = Nothing
				End If
				Me.SendPropertyChanged("tbl_ZipCode")
			End If
		End Set
	End Property
	
	<Association(Name:="tbl_ReportLayout_tbl_AccountClient", Storage:="_tbl_ReportLayout", ThisKey:="col_ReportLayoutHeadingID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_ReportLayout() As tbl_ReportLayout
		Get
			Return Me._tbl_ReportLayout.Entity
		End Get
		Set
			Dim previousValue As tbl_ReportLayout = Me._tbl_ReportLayout.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_ReportLayout.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_ReportLayout.Entity = Nothing
					previousValue.tbl_AccountClients.Remove(Me)
				End If
				Me._tbl_ReportLayout.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_AccountClients.Add(Me)
					Me._col_ReportLayoutHeadingID = value.col_ID
				Else
					Me._col_ReportLayoutHeadingID = Nothing
				End If
				Me.SendPropertyChanged("tbl_ReportLayout")
			End If
		End Set
	End Property

    <Association(Name:="tbl_ReportLayout_tbl_AccountClient1", Storage:="_tbl_ReportLayout1", ThisKey:="col_ReportLayoutBottomID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_ReportLayout1() As tbl_ReportLayout
        Get
            Return Me._tbl_ReportLayout1.Entity
        End Get
        Set
            Dim previousValue As tbl_ReportLayout = Me._tbl_ReportLayout1.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_ReportLayout1.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing)  _
                            = false) Then
                    Me._tbl_ReportLayout1.Entity = Nothing
                    previousValue.tbl_AccountClients1.Remove(Me)
                End If
                Me._tbl_ReportLayout1.Entity = value
                If ((value Is Nothing)  _
                            = false) Then
                    value.tbl_AccountClients1.Add(Me)
                    Me._col_ReportLayoutBottomID = value.col_ID
                Else
                    Me._col_ReportLayoutBottomID = Nothing
                End If
                Me.SendPropertyChanged("tbl_ReportLayout1")
            End If
        End Set
    End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tbl_AccountClientAccountDeviations(ByVal entity As tbl_AccountClientAccountDeviation)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_AccountClientAccountDeviations(ByVal entity As tbl_AccountClientAccountDeviation)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_AccountClientBankAccounts(ByVal entity As tbl_AccountClientBankAccount)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_AccountClientBankAccounts(ByVal entity As tbl_AccountClientBankAccount)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_AccountClientLedgerExports(ByVal entity As tbl_AccountClientLedgerExport)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_AccountClientLedgerExports(ByVal entity As tbl_AccountClientLedgerExport)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_Bills(ByVal entity As tbl_Bill)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_Bills(ByVal entity As tbl_Bill)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_CleanCashSettings(ByVal entity As tbl_CleanCashSetting)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_CleanCashSettings(ByVal entity As tbl_CleanCashSetting)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_ContactAccountClients(ByVal entity As tbl_ContactAccountClient)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_ContactAccountClients(ByVal entity As tbl_ContactAccountClient)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_InventoryItems(ByVal entity As tbl_InventoryItem)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_InventoryItems(ByVal entity As tbl_InventoryItem)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_InventoryItemCategories(ByVal entity As tbl_InventoryItemCategory)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_InventoryItemCategories(ByVal entity As tbl_InventoryItemCategory)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_InventorySettingsByAccountingEntities(ByVal entity As tbl_InventorySettingsByAccountingEntity)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_InventorySettingsByAccountingEntities(ByVal entity As tbl_InventorySettingsByAccountingEntity)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_InventoryWarehouses(ByVal entity As tbl_InventoryWarehouse)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_InventoryWarehouses(ByVal entity As tbl_InventoryWarehouse)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_SentralLabProjects(ByVal entity As tbl_SentralLabProject)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_SentralLabProjects(ByVal entity As tbl_SentralLabProject)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_UserAccountClients(ByVal entity As tbl_UserAccountClient)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_UserAccountClients(ByVal entity As tbl_UserAccountClient)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
	
	Private Sub attach_tbl_WsServiceUserNames(ByVal entity As tbl_WsServiceUserName)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Me
	End Sub
	
	Private Sub detach_tbl_WsServiceUserNames(ByVal entity As tbl_WsServiceUserName)
		Me.SendPropertyChanging
		entity.tbl_AccountClient = Nothing
	End Sub
End Class
