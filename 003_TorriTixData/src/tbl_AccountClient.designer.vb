Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AccountClient")>  _
Partial Public Class tbl_AccountClient
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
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
    
    Private _col_InvoiceInfo As String
    
    Private _col_PeriodTermin As Integer
    
    Private _col_InventoryMethod As String
    
    Private _col_UseEmailForMassInvoicing As System.Nullable(Of Integer)
    
    Private _col_FiscalYear As String
    
    Private _tbl_AccountClientAccountDeviations As EntitySet(Of tbl_AccountClientAccountDeviation)
    
    Private _tbl_AccountClientBankAccounts As EntitySet(Of tbl_AccountClientBankAccount)
    
    Private _tbl_AccountClientLedgerExports As EntitySet(Of tbl_AccountClientLedgerExport)
    
    Private _tbl_ContactAccountClients As EntitySet(Of tbl_ContactAccountClient)
    
    Private _tbl_SentralLabProjects As EntitySet(Of tbl_SentralLabProject)
    
    Private _tbl_UserAccountClients As EntitySet(Of tbl_UserAccountClient)
    
    Private _tbl_WsServiceUserNames As EntitySet(Of tbl_WsServiceUserName)
    
    Private _tbl_InsuranceCompanyServiceCodes As EntitySet(Of tbl_InsuranceCompanyServiceCode)
    
    Private _tbl_AccountClientExportSettings As EntitySet(Of tbl_AccountClientExportSetting)
    
    Private _tbl_CleanCashSettings As EntitySet(Of tbl_CleanCashSetting)
    
    Private _tbl_InventoryPurchaseOrders As EntitySet(Of tbl_InventoryPurchaseOrder)
    
    Private _tbl_InventoryUnits As EntitySet(Of tbl_InventoryUnit)
    
    Private _tbl_InventoryLocations As EntitySet(Of tbl_InventoryLocation)
    
    Private _tbl_InventoryStockCounts As EntitySet(Of tbl_InventoryStockCount)
    
    Private _tbl_Bills As EntitySet(Of tbl_Bill)
    
    Private _tbl_PaymentServiceSettings As EntitySet(Of tbl_PaymentServiceSetting)
    
    Private _tbl_DepartmentDeviations As EntitySet(Of tbl_DepartmentDeviation)
    
    Private _tbl_CashTransactionExports As EntitySet(Of tbl_CashTransactionExport)
    
    Private _tbl_AccountClientAccountSumDeviations As EntitySet(Of tbl_AccountClientAccountSumDeviation)
    
    Private _tbl_AccountClientAutomatedExportSettings As EntitySet(Of tbl_AccountClientAutomatedExportSetting)
    
    Private _tbl_Exports As EntitySet(Of tbl_Export)
    
    Private _tbl_ReportLayout As EntityRef(Of tbl_ReportLayout)
    
    Private _tbl_ReportLayout1 As EntityRef(Of tbl_ReportLayout)
    
    Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)
    
    Public Sub New()
        MyBase.New
        Me._tbl_AccountClientAccountDeviations = New EntitySet(Of tbl_AccountClientAccountDeviation)(AddressOf Me.attach_tbl_AccountClientAccountDeviations, AddressOf Me.detach_tbl_AccountClientAccountDeviations)
        Me._tbl_AccountClientBankAccounts = New EntitySet(Of tbl_AccountClientBankAccount)(AddressOf Me.attach_tbl_AccountClientBankAccounts, AddressOf Me.detach_tbl_AccountClientBankAccounts)
        Me._tbl_AccountClientLedgerExports = New EntitySet(Of tbl_AccountClientLedgerExport)(AddressOf Me.attach_tbl_AccountClientLedgerExports, AddressOf Me.detach_tbl_AccountClientLedgerExports)
        Me._tbl_ContactAccountClients = New EntitySet(Of tbl_ContactAccountClient)(AddressOf Me.attach_tbl_ContactAccountClients, AddressOf Me.detach_tbl_ContactAccountClients)
        Me._tbl_SentralLabProjects = New EntitySet(Of tbl_SentralLabProject)(AddressOf Me.attach_tbl_SentralLabProjects, AddressOf Me.detach_tbl_SentralLabProjects)
        Me._tbl_UserAccountClients = New EntitySet(Of tbl_UserAccountClient)(AddressOf Me.attach_tbl_UserAccountClients, AddressOf Me.detach_tbl_UserAccountClients)
        Me._tbl_WsServiceUserNames = New EntitySet(Of tbl_WsServiceUserName)(AddressOf Me.attach_tbl_WsServiceUserNames, AddressOf Me.detach_tbl_WsServiceUserNames)
        Me._tbl_InsuranceCompanyServiceCodes = New EntitySet(Of tbl_InsuranceCompanyServiceCode)(AddressOf Me.attach_tbl_InsuranceCompanyServiceCodes, AddressOf Me.detach_tbl_InsuranceCompanyServiceCodes)
        Me._tbl_AccountClientExportSettings = New EntitySet(Of tbl_AccountClientExportSetting)(AddressOf Me.attach_tbl_AccountClientExportSettings, AddressOf Me.detach_tbl_AccountClientExportSettings)
        Me._tbl_CleanCashSettings = New EntitySet(Of tbl_CleanCashSetting)(AddressOf Me.attach_tbl_CleanCashSettings, AddressOf Me.detach_tbl_CleanCashSettings)
        Me._tbl_InventoryPurchaseOrders = New EntitySet(Of tbl_InventoryPurchaseOrder)(AddressOf Me.attach_tbl_InventoryPurchaseOrders, AddressOf Me.detach_tbl_InventoryPurchaseOrders)
        Me._tbl_InventoryUnits = New EntitySet(Of tbl_InventoryUnit)(AddressOf Me.attach_tbl_InventoryUnits, AddressOf Me.detach_tbl_InventoryUnits)
        Me._tbl_InventoryLocations = New EntitySet(Of tbl_InventoryLocation)(AddressOf Me.attach_tbl_InventoryLocations, AddressOf Me.detach_tbl_InventoryLocations)
        Me._tbl_InventoryStockCounts = New EntitySet(Of tbl_InventoryStockCount)(AddressOf Me.attach_tbl_InventoryStockCounts, AddressOf Me.detach_tbl_InventoryStockCounts)
        Me._tbl_Bills = New EntitySet(Of tbl_Bill)(AddressOf Me.attach_tbl_Bills, AddressOf Me.detach_tbl_Bills)
        Me._tbl_PaymentServiceSettings = New EntitySet(Of tbl_PaymentServiceSetting)(AddressOf Me.attach_tbl_PaymentServiceSettings, AddressOf Me.detach_tbl_PaymentServiceSettings)
        Me._tbl_DepartmentDeviations = New EntitySet(Of tbl_DepartmentDeviation)(AddressOf Me.attach_tbl_DepartmentDeviations, AddressOf Me.detach_tbl_DepartmentDeviations)
        Me._tbl_CashTransactionExports = New EntitySet(Of tbl_CashTransactionExport)(AddressOf Me.attach_tbl_CashTransactionExports, AddressOf Me.detach_tbl_CashTransactionExports)
        Me._tbl_AccountClientAccountSumDeviations = New EntitySet(Of tbl_AccountClientAccountSumDeviation)(AddressOf Me.attach_tbl_AccountClientAccountSumDeviations, AddressOf Me.detach_tbl_AccountClientAccountSumDeviations)
        Me._tbl_AccountClientAutomatedExportSettings = New EntitySet(Of tbl_AccountClientAutomatedExportSetting)(AddressOf Me.attach_tbl_AccountClientAutomatedExportSettings, AddressOf Me.detach_tbl_AccountClientAutomatedExportSettings)
        Me._tbl_Exports = New EntitySet(Of tbl_Export)(AddressOf Me.attach_tbl_Exports, AddressOf Me.detach_tbl_Exports)
        Me._tbl_ReportLayout = New EntityRef(Of tbl_ReportLayout)
        Me._tbl_ReportLayout1 = New EntityRef(Of tbl_ReportLayout)
        Me._tbl_ZipCode = New EntityRef(Of tbl_ZipCode)
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReportLayoutBottomID", DbType:="Int")>  _
    Public Property col_ReportLayoutBottomID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ReportLayoutBottomID
        End Get
        Set
            If (Me._col_ReportLayoutBottomID.Equals(value) = false) Then
                If Me._tbl_ReportLayout1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_ReportLayoutBottomID = value
                Me.SendPropertyChanged("col_ReportLayoutBottomID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReportLayoutHeadingID", DbType:="Int")>  _
    Public Property col_ReportLayoutHeadingID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ReportLayoutHeadingID
        End Get
        Set
            If (Me._col_ReportLayoutHeadingID.Equals(value) = false) Then
                If Me._tbl_ReportLayout.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_ReportLayoutHeadingID = value
                Me.SendPropertyChanged("col_ReportLayoutHeadingID")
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(MAX)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExternalClientDepartment", DbType:="NVarChar(50)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExternalClientKey", DbType:="NVarChar(50)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExternalClientProject", DbType:="NVarChar(50)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InternalClientKey", DbType:="NVarChar(50)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceAddress", DbType:="NVarChar(250)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceAmountLimit", DbType:="Decimal(18,2)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceName", DbType:="NVarChar(50)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoicePayTerm", DbType:="Int")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceZipCodeID", DbType:="Int")>  _
    Public Property col_InvoiceZipCodeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_InvoiceZipCodeID
        End Get
        Set
            If (Me._col_InvoiceZipCodeID.Equals(value) = false) Then
                If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_InvoiceZipCodeID = value
                Me.SendPropertyChanged("col_InvoiceZipCodeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsInDutyOfTax", DbType:="Int NOT NULL")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OrgNo", DbType:="NVarChar(50)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Prefix", DbType:="NVarChar(10)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_EnterpriseName", DbType:="NVarChar(50)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsInActive", DbType:="Int NOT NULL")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsSaleAllowed", DbType:="Int NOT NULL")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceFee", DbType:="Money")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NextCashRegReconcilationNumber", DbType:="Int")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PayTerminalOperatorId", DbType:="NVarChar(50)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountingLockedDate", DbType:="DateTime")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceInfo", DbType:="NVarChar(MAX)")>  _
    Public Property col_InvoiceInfo() As String
        Get
            Return Me._col_InvoiceInfo
        End Get
        Set
            If (String.Equals(Me._col_InvoiceInfo, value) = false) Then
                Me.SendPropertyChanging
                Me._col_InvoiceInfo = value
                Me.SendPropertyChanged("col_InvoiceInfo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PeriodTermin", DbType:="Int NOT NULL")>  _
    Public Property col_PeriodTermin() As Integer
        Get
            Return Me._col_PeriodTermin
        End Get
        Set
            If ((Me._col_PeriodTermin = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_PeriodTermin = value
                Me.SendPropertyChanged("col_PeriodTermin")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryMethod", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)>  _
    Public Property col_InventoryMethod() As String
        Get
            Return Me._col_InventoryMethod
        End Get
        Set
            If (String.Equals(Me._col_InventoryMethod, value) = false) Then
                Me.SendPropertyChanging
                Me._col_InventoryMethod = value
                Me.SendPropertyChanged("col_InventoryMethod")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UseEmailForMassInvoicing", DbType:="INT")>  _
    Public Property col_UseEmailForMassInvoicing() As System.Nullable(Of Integer)
        Get
            Return Me._col_UseEmailForMassInvoicing
        End Get
        Set
            If (Me._col_UseEmailForMassInvoicing.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UseEmailForMassInvoicing = value
                Me.SendPropertyChanged("col_UseEmailForMassInvoicing")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FiscalYear", DbType:="NVarChar(4)")>  _
    Public Property col_FiscalYear() As String
        Get
            Return Me._col_FiscalYear
        End Get
        Set
            If (String.Equals(Me._col_FiscalYear, value) = false) Then
                Me.SendPropertyChanging
                Me._col_FiscalYear = value
                Me.SendPropertyChanged("col_FiscalYear")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientAccountDeviation", Storage:="_tbl_AccountClientAccountDeviations", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_AccountClientAccountDeviations() As EntitySet(Of tbl_AccountClientAccountDeviation)
        Get
            Return Me._tbl_AccountClientAccountDeviations
        End Get
        Set
            Me._tbl_AccountClientAccountDeviations.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientBankAccount", Storage:="_tbl_AccountClientBankAccounts", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_AccountClientBankAccounts() As EntitySet(Of tbl_AccountClientBankAccount)
        Get
            Return Me._tbl_AccountClientBankAccounts
        End Get
        Set
            Me._tbl_AccountClientBankAccounts.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientLedgerExport", Storage:="_tbl_AccountClientLedgerExports", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_AccountClientLedgerExports() As EntitySet(Of tbl_AccountClientLedgerExport)
        Get
            Return Me._tbl_AccountClientLedgerExports
        End Get
        Set
            Me._tbl_AccountClientLedgerExports.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_ContactAccountClient", Storage:="_tbl_ContactAccountClients", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_ContactAccountClients() As EntitySet(Of tbl_ContactAccountClient)
        Get
            Return Me._tbl_ContactAccountClients
        End Get
        Set
            Me._tbl_ContactAccountClients.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_SentralLabProject", Storage:="_tbl_SentralLabProjects", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_SentralLabProjects() As EntitySet(Of tbl_SentralLabProject)
        Get
            Return Me._tbl_SentralLabProjects
        End Get
        Set
            Me._tbl_SentralLabProjects.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_UserAccountClient", Storage:="_tbl_UserAccountClients", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_UserAccountClients() As EntitySet(Of tbl_UserAccountClient)
        Get
            Return Me._tbl_UserAccountClients
        End Get
        Set
            Me._tbl_UserAccountClients.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_WsServiceUserName", Storage:="_tbl_WsServiceUserNames", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_WsServiceUserNames() As EntitySet(Of tbl_WsServiceUserName)
        Get
            Return Me._tbl_WsServiceUserNames
        End Get
        Set
            Me._tbl_WsServiceUserNames.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InsuranceCompanyServiceCode", Storage:="_tbl_InsuranceCompanyServiceCodes", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_InsuranceCompanyServiceCodes() As EntitySet(Of tbl_InsuranceCompanyServiceCode)
        Get
            Return Me._tbl_InsuranceCompanyServiceCodes
        End Get
        Set
            Me._tbl_InsuranceCompanyServiceCodes.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientExportSetting", Storage:="_tbl_AccountClientExportSettings", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_AccountClientExportSettings() As EntitySet(Of tbl_AccountClientExportSetting)
        Get
            Return Me._tbl_AccountClientExportSettings
        End Get
        Set
            Me._tbl_AccountClientExportSettings.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_CleanCashSetting", Storage:="_tbl_CleanCashSettings", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_CleanCashSettings() As EntitySet(Of tbl_CleanCashSetting)
        Get
            Return Me._tbl_CleanCashSettings
        End Get
        Set
            Me._tbl_CleanCashSettings.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryPurchaseOrders", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_InventoryPurchaseOrders() As EntitySet(Of tbl_InventoryPurchaseOrder)
        Get
            Return Me._tbl_InventoryPurchaseOrders
        End Get
        Set
            Me._tbl_InventoryPurchaseOrders.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryUnit", Storage:="_tbl_InventoryUnits", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_InventoryUnits() As EntitySet(Of tbl_InventoryUnit)
        Get
            Return Me._tbl_InventoryUnits
        End Get
        Set
            Me._tbl_InventoryUnits.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryLocation", Storage:="_tbl_InventoryLocations", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_InventoryLocations() As EntitySet(Of tbl_InventoryLocation)
        Get
            Return Me._tbl_InventoryLocations
        End Get
        Set
            Me._tbl_InventoryLocations.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryStockCount", Storage:="_tbl_InventoryStockCounts", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_InventoryStockCounts() As EntitySet(Of tbl_InventoryStockCount)
        Get
            Return Me._tbl_InventoryStockCounts
        End Get
        Set
            Me._tbl_InventoryStockCounts.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_Bill", Storage:="_tbl_Bills", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_Bills() As EntitySet(Of tbl_Bill)
        Get
            Return Me._tbl_Bills
        End Get
        Set
            Me._tbl_Bills.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_PaymentServiceSetting", Storage:="_tbl_PaymentServiceSettings", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_PaymentServiceSettings() As EntitySet(Of tbl_PaymentServiceSetting)
        Get
            Return Me._tbl_PaymentServiceSettings
        End Get
        Set
            Me._tbl_PaymentServiceSettings.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_DepartmentDeviation", Storage:="_tbl_DepartmentDeviations", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_DepartmentDeviations() As EntitySet(Of tbl_DepartmentDeviation)
        Get
            Return Me._tbl_DepartmentDeviations
        End Get
        Set
            Me._tbl_DepartmentDeviations.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_CashTransactionExport", Storage:="_tbl_CashTransactionExports", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_CashTransactionExports() As EntitySet(Of tbl_CashTransactionExport)
        Get
            Return Me._tbl_CashTransactionExports
        End Get
        Set
            Me._tbl_CashTransactionExports.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientAccountSumDeviation", Storage:="_tbl_AccountClientAccountSumDeviations", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_AccountClientAccountSumDeviations() As EntitySet(Of tbl_AccountClientAccountSumDeviation)
        Get
            Return Me._tbl_AccountClientAccountSumDeviations
        End Get
        Set
            Me._tbl_AccountClientAccountSumDeviations.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientAutomatedExportSetting", Storage:="_tbl_AccountClientAutomatedExportSettings", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_AccountClientAutomatedExportSettings() As EntitySet(Of tbl_AccountClientAutomatedExportSetting)
        Get
            Return Me._tbl_AccountClientAutomatedExportSettings
        End Get
        Set
            Me._tbl_AccountClientAutomatedExportSettings.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_Export", Storage:="_tbl_Exports", ThisKey:="col_ID", OtherKey:="col_AccountClientID")>  _
    Public Property tbl_Exports() As EntitySet(Of tbl_Export)
        Get
            Return Me._tbl_Exports
        End Get
        Set
            Me._tbl_Exports.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReportLayout_tbl_AccountClient", Storage:="_tbl_ReportLayout", ThisKey:="col_ReportLayoutHeadingID", OtherKey:="col_ID", IsForeignKey:=true)>  _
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
                    Me._col_ReportLayoutHeadingID = CType(Nothing,Integer?)
                End If
                Me.SendPropertyChanged("tbl_ReportLayout")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReportLayout_tbl_AccountClient1", Storage:="_tbl_ReportLayout1", ThisKey:="col_ReportLayoutBottomID", OtherKey:="col_ID", IsForeignKey:=true)>  _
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
                    Me._col_ReportLayoutBottomID = CType(Nothing,Integer?)
                End If
                Me.SendPropertyChanged("tbl_ReportLayout1")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_AccountClient", Storage:="_tbl_ZipCode", ThisKey:="col_InvoiceZipCodeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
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
                    Me._col_InvoiceZipCodeID = CType(Nothing,Integer?)
                End If
                Me.SendPropertyChanged("tbl_ZipCode")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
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
    
    Private Sub attach_tbl_ContactAccountClients(ByVal entity As tbl_ContactAccountClient)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_ContactAccountClients(ByVal entity As tbl_ContactAccountClient)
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
    
    Private Sub attach_tbl_InsuranceCompanyServiceCodes(ByVal entity As tbl_InsuranceCompanyServiceCode)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_InsuranceCompanyServiceCodes(ByVal entity As tbl_InsuranceCompanyServiceCode)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_AccountClientExportSettings(ByVal entity As tbl_AccountClientExportSetting)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_AccountClientExportSettings(ByVal entity As tbl_AccountClientExportSetting)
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
    
    Private Sub attach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_InventoryPurchaseOrders(ByVal entity As tbl_InventoryPurchaseOrder)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_InventoryUnits(ByVal entity As tbl_InventoryUnit)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_InventoryUnits(ByVal entity As tbl_InventoryUnit)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_InventoryLocations(ByVal entity As tbl_InventoryLocation)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_InventoryLocations(ByVal entity As tbl_InventoryLocation)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_InventoryStockCounts(ByVal entity As tbl_InventoryStockCount)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_InventoryStockCounts(ByVal entity As tbl_InventoryStockCount)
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
    
    Private Sub attach_tbl_PaymentServiceSettings(ByVal entity As tbl_PaymentServiceSetting)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_PaymentServiceSettings(ByVal entity As tbl_PaymentServiceSetting)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_DepartmentDeviations(ByVal entity As tbl_DepartmentDeviation)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_DepartmentDeviations(ByVal entity As tbl_DepartmentDeviation)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_CashTransactionExports(ByVal entity As tbl_CashTransactionExport)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_CashTransactionExports(ByVal entity As tbl_CashTransactionExport)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_AccountClientAccountSumDeviations(ByVal entity As tbl_AccountClientAccountSumDeviation)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_AccountClientAccountSumDeviations(ByVal entity As tbl_AccountClientAccountSumDeviation)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_AccountClientAutomatedExportSettings(ByVal entity As tbl_AccountClientAutomatedExportSetting)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_AccountClientAutomatedExportSettings(ByVal entity As tbl_AccountClientAutomatedExportSetting)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
    
    Private Sub attach_tbl_Exports(ByVal entity As tbl_Export)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Me
    End Sub
    
    Private Sub detach_tbl_Exports(ByVal entity As tbl_Export)
        Me.SendPropertyChanging
        entity.tbl_AccountClient = Nothing
    End Sub
End Class
