Imports System.Reflection
Imports System.Data.Linq


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
	
	
	''' <summary>
	''' Each property here wraps GetTable(Of T), which returns the Table(Of T) bound to this
	''' DataContext. Repeated calls return the same Table instance for that type. GetTable throws
	''' InvalidOperationException if T is not mapped as a table for this context. Rows read through
	''' these tables are tracked by this context only, so changes go back to the database through
	''' this instance's SubmitChanges.
	''' </summary>
	Public ReadOnly Property vie_Properties() As System.Data.Linq.Table(Of vie_Property)
		Get
			' No SQL runs here. Queries built on this table run when they are enumerated, so they
			' use this context's connection and state at that point, not at the point the property
			' was read.
			Return Me.GetTable(Of vie_Property)
		End Get
	End Property
	
	''' <summary>
	''' Properties prefixed vie_ or View_ go through the same GetTable call as the tbl_ ones.
	''' Nothing at this layer makes them read-only, so whether SubmitChanges can write through one
	''' depends on its mapping and on the database object behind it.
	''' </summary>
	Public ReadOnly Property vie_ReminderTypes() As System.Data.Linq.Table(Of vie_ReminderType)
		Get
			' A vie_ row type whose mapping has no primary key cannot go through InsertOnSubmit,
			' Attach or DeleteOnSubmit on its table. LINQ to SQL throws for create, update or
			' delete on such a table, so rows from it can only be queried.
			Return Me.GetTable(Of vie_ReminderType)
		End Get
	End Property
	
	''' <summary>
	''' The property name is plural and the row type vie_SaleItem is singular. Queries, Of arguments
	''' and variable declarations must use the singular type name.
	''' </summary>
	Public ReadOnly Property vie_SaleItems() As System.Data.Linq.Table(Of vie_SaleItem)
		Get
			Return Me.GetTable(Of vie_SaleItem)
		End Get
	End Property
	
	''' <summary>
	''' Getting the table reads no rows. A query built from it sees the view as it stands when the
	''' query is enumerated, so enumerating the same query twice can give different rows if the data
	''' changed in between.
	''' </summary>
	Public ReadOnly Property vie_StockAtRiskAssessments() As System.Data.Linq.Table(Of vie_StockAtRiskAssessment)
		Get
			Return Me.GetTable(Of vie_StockAtRiskAssessment)
		End Get
	End Property
	
	''' <summary>
	''' If vie_StockBalance is mapped with a primary key, a row read once stays in this context's
	''' identity cache. Querying again returns that same object with its first values unless Refresh
	''' is called, so a long-lived context can show an old balance.
	''' </summary>
	Public ReadOnly Property vie_StockBalances() As System.Data.Linq.Table(Of vie_StockBalance)
		Get
			Return Me.GetTable(Of vie_StockBalance)
		End Get
	End Property
	
	''' <summary>
	''' Where and Order By clauses on this table become SQL and run on the server. A call in the
	''' query that has no SQL translation, such as one of the program's own methods, throws
	''' NotSupportedException only when the query is enumerated, not when it is built.
	''' </summary>
	Public ReadOnly Property vie_StockMovements() As System.Data.Linq.Table(Of vie_StockMovement)
		Get
			Return Me.GetTable(Of vie_StockMovement)
		End Get
	End Property
	
	''' <summary>
	''' The row type is View_AccountsReceivables_Overview. The property adds s to the whole name,
	''' after the Overview part.
	''' </summary>
	Public ReadOnly Property View_AccountsReceivables_Overviews() As System.Data.Linq.Table(Of View_AccountsReceivables_Overview)
		Get
			Return Me.GetTable(Of View_AccountsReceivables_Overview)
		End Get
	End Property
	
	''' <summary>
	''' The row type is View_AnimalDenormalized_NO, and the property name only adds a trailing s.
	''' </summary>
	Public ReadOnly Property View_AnimalDenormalized_NOs() As System.Data.Linq.Table(Of View_AnimalDenormalized_NO)
		Get
			Return Me.GetTable(Of View_AnimalDenormalized_NO)
		End Get
	End Property
	
	''' <summary>
	''' String comparisons in queries on this table follow the collation of the database columns,
	''' not VB rules. Under a case-insensitive collation, an equality test ignores case even where
	''' the same test in memory would not.
	''' </summary>
	Public ReadOnly Property View_BillDenormalizeds() As System.Data.Linq.Table(Of View_BillDenormalized)
		Get
			Return Me.GetTable(Of View_BillDenormalized)
		End Get
	End Property
	
	''' <summary>
	''' View_BillSubDenormalized_NO and the View_BillSubDenormalizedExtended type below are separate
	''' row types. A query result of one cannot be assigned to a sequence of the other, even where
	''' their columns match.
	''' </summary>
	Public ReadOnly Property View_BillSubDenormalized_NOs() As System.Data.Linq.Table(Of View_BillSubDenormalized_NO)
		Get
			Return Me.GetTable(Of View_BillSubDenormalized_NO)
		End Get
	End Property
	
	''' <summary>
	''' Each of the two BillSub views has its own Table. A single LINQ query joining both Tables is
	''' sent as one SQL statement when enumerated, while querying them one after the other sends
	''' two.
	''' </summary>
	Public ReadOnly Property View_BillSubDenormalizedExtendeds() As System.Data.Linq.Table(Of View_BillSubDenormalizedExtended)
		Get
			Return Me.GetTable(Of View_BillSubDenormalizedExtended)
		End Get
	End Property
	
	''' <summary>
	''' This property starts with lower-case view_, unlike the View_ properties around it. VB names
	''' are case-insensitive, so a new member or type whose name differs from this one only in case
	''' would clash with it.
	''' </summary>
	Public ReadOnly Property view_ChangeLogBillNos() As System.Data.Linq.Table(Of view_ChangeLogBillNo)
		Get
			Return Me.GetTable(Of view_ChangeLogBillNo)
		End Get
	End Property
	
	''' <summary>
	''' Passing a local list to Contains in a query on this table becomes a SQL IN clause with one
	''' parameter per element. SQL Server accepts at most 2100 parameters in one command, so a very
	''' long list fails when the query is enumerated.
	''' </summary>
	Public ReadOnly Property View_CustomerContactDenormalized_NOs() As System.Data.Linq.Table(Of View_CustomerContactDenormalized_NO)
		Get
			Return Me.GetTable(Of View_CustomerContactDenormalized_NO)
		End Get
	End Property
	
	''' <summary>
	''' Enumerating this table with no Where clause reads every row of the view into memory. Count
	''' or Any on the table run as SQL and bring back only a number or a flag.
	''' </summary>
	Public ReadOnly Property View_CustomerDenormalizeds() As System.Data.Linq.Table(Of View_CustomerDenormalized)
		Get
			Return Me.GetTable(Of View_CustomerDenormalized)
		End Get
	End Property
	
	''' <summary>
	''' The property ends in -ies while its row type View_Hospitality ends in -y. Search for the
	''' type name when looking for all code that handles these rows.
	''' </summary>
	Public ReadOnly Property View_Hospitalities() As System.Data.Linq.Table(Of View_Hospitality)
		Get
			Return Me.GetTable(Of View_Hospitality)
		End Get
	End Property
	
	Public ReadOnly Property View_JournalDenormalized_NOs() As System.Data.Linq.Table(Of View_JournalDenormalized_NO)
		Get
			Return Me.GetTable(Of View_JournalDenormalized_NO)
		End Get
	End Property
	
	''' <summary>
	''' This table and the next, View_LastTableRowChangeByUsers, differ in name only by Row. Their
	''' row types are separate, so a query typed for one will not compile against the other.
	''' </summary>
	Public ReadOnly Property View_LastTableChangeByUsers() As System.Data.Linq.Table(Of View_LastTableChangeByUser)
		Get
			Return Me.GetTable(Of View_LastTableChangeByUser)
		End Get
	End Property
	
	Public ReadOnly Property View_LastTableRowChangeByUsers() As System.Data.Linq.Table(Of View_LastTableRowChangeByUser)
		Get
			Return Me.GetTable(Of View_LastTableRowChangeByUser)
		End Get
	End Property
	
	''' <summary>
	''' The row type keeps the digit, View_PriceListIncludingTax1, and the property adds s after it.
	''' </summary>
	Public ReadOnly Property View_PriceListIncludingTax1s() As System.Data.Linq.Table(Of View_PriceListIncludingTax1)
		Get
			Return Me.GetTable(Of View_PriceListIncludingTax1)
		End Get
	End Property
	
	''' <summary>
	''' View_SaleItemDenormalized is a different row type from vie_SaleItem above. The two
	''' properties return different Tables even though both names mention sale items.
	''' </summary>
	Public ReadOnly Property View_SaleItemDenormalizeds() As System.Data.Linq.Table(Of View_SaleItemDenormalized)
		Get
			Return Me.GetTable(Of View_SaleItemDenormalized)
		End Get
	End Property
	
	''' <summary>
	''' The property and its row type have the same name. The Of clause in the getter refers to the
	''' type, so renaming either one means keeping that clause pointing at the row type.
	''' </summary>
	Public ReadOnly Property tbl_BusinessAnalysis() As System.Data.Linq.Table(Of tbl_BusinessAnalysis)
		Get
			' InsertOnSubmit on this table only queues the new row. Nothing is written until
			' SubmitChanges runs on this same instance, and SubmitChanges on another instance
			' writes none of it.
			Return Me.GetTable(Of tbl_BusinessAnalysis)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Visits() As System.Data.Linq.Table(Of tbl_Visit)
		Get
			' Inserting or attaching through this table an entity that was loaded by another
			' TorriTixDataContext instance is not supported and throws.
			Return Me.GetTable(Of tbl_Visit)
		End Get
	End Property
	
	''' <summary>
	''' The row type is tbl_LabResultSubW, and the property name adds s after the W. The Lab…W
	''' properties that follow use the same pattern.
	''' </summary>
	Public ReadOnly Property tbl_LabResultSubWs() As System.Data.Linq.Table(Of tbl_LabResultSubW)
		Get
			Return Me.GetTable(Of tbl_LabResultSubW)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabOrderWs() As System.Data.Linq.Table(Of tbl_LabOrderW)
		Get
			Return Me.GetTable(Of tbl_LabOrderW)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabConfigurationWs() As System.Data.Linq.Table(Of tbl_LabConfigurationW)
		Get
			Return Me.GetTable(Of tbl_LabConfigurationW)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabResultWs() As System.Data.Linq.Table(Of tbl_LabResultW)
		Get
			Return Me.GetTable(Of tbl_LabResultW)
		End Get
	End Property
	
	''' <summary>
	''' tbl_AnimalCDB is a row type separate from tbl_Animal. InsertOnSubmit on a Table takes only
	''' that Table's row type, so putting a row of one into the other's table is a compile-time
	''' error.
	''' </summary>
	Public ReadOnly Property tbl_AnimalCDBs() As System.Data.Linq.Table(Of tbl_AnimalCDB)
		Get
			Return Me.GetTable(Of tbl_AnimalCDB)
		End Get
	End Property
	
	''' <summary>
	''' tbl_SettingUserControl rows and the tbl_SettingUserControlProperty rows further down have
	''' separate Tables. Changes queued on both are sent together by one SubmitChanges call, which
	''' by default wraps them in one transaction, so a failure rolls back the whole batch.
	''' </summary>
	Public ReadOnly Property tbl_SettingUserControls() As System.Data.Linq.Table(Of tbl_SettingUserControl)
		Get
			Return Me.GetTable(Of tbl_SettingUserControl)
		End Get
	End Property
	
	''' <summary>
	''' This property starts with vie_, while view_ChangeLogBillNos above starts with view_. The row
	''' types are vie_ChangeLog and view_ChangeLogBillNo.
	''' </summary>
	Public ReadOnly Property vie_ChangeLogs() As System.Data.Linq.Table(Of vie_ChangeLog)
		Get
			Return Me.GetTable(Of vie_ChangeLog)
		End Get
	End Property
	
	''' <summary>
	''' Derived units, unit translations and derived-unit translations each have their own Table
	''' here. tbl_MetricSystemUnits itself appears further down, so the four Tables are not adjacent
	''' in this class.
	''' </summary>
	Public ReadOnly Property tbl_MetricSystemDerivedUnits() As System.Data.Linq.Table(Of tbl_MetricSystemDerivedUnit)
		Get
			Return Me.GetTable(Of tbl_MetricSystemDerivedUnit)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MetricSystemUnitTranslations() As System.Data.Linq.Table(Of tbl_MetricSystemUnitTranslation)
		Get
			Return Me.GetTable(Of tbl_MetricSystemUnitTranslation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MetricSystemDerivedUnitTranslations() As System.Data.Linq.Table(Of tbl_MetricSystemDerivedUnitTranslation)
		Get
			Return Me.GetTable(Of tbl_MetricSystemDerivedUnitTranslation)
		End Get
	End Property
	
	''' <summary>
	''' DeleteOnSubmit on this table queues the delete of one tracked row. The row must have been
	''' read or attached through this instance; otherwise the call throws because the entity is not
	''' attached.
	''' </summary>
	Public ReadOnly Property tbl_Animals() As System.Data.Linq.Table(Of tbl_Animal)
		Get
			Return Me.GetTable(Of tbl_Animal)
		End Get
	End Property
	
	''' <summary>
	''' Rows queued with InsertOnSubmit here are not returned by queries on this table until
	''' SubmitChanges has run, because queries read the database, not the queued changes.
	''' </summary>
	Public ReadOnly Property tbl_BillPrints() As System.Data.Linq.Table(Of tbl_BillPrint)
		Get
			Return Me.GetTable(Of tbl_BillPrint)
		End Get
	End Property
	
	''' <summary>
	''' A query on this table that ends in ToList reads the rows at once and keeps the list in
	''' memory. A query left as IQueryable reads again each time it is enumerated.
	''' </summary>
	Public ReadOnly Property tbl_CallLogs() As System.Data.Linq.Table(Of tbl_CallLog)
		Get
			Return Me.GetTable(Of tbl_CallLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_SettingUserControlProperties() As System.Data.Linq.Table(Of tbl_SettingUserControlProperty)
		Get
			Return Me.GetTable(Of tbl_SettingUserControlProperty)
		End Get
	End Property
	
	''' <summary>
	''' First, FirstOrDefault and Single on this table run SQL at once. First throws
	''' InvalidOperationException when there are no rows, FirstOrDefault returns Nothing, and Single
	''' also throws on more than one row.
	''' </summary>
	Public ReadOnly Property tbl_ValidationScripts() As System.Data.Linq.Table(Of tbl_ValidationScript)
		Get
			Return Me.GetTable(Of tbl_ValidationScript)
		End Get
	End Property
	
	''' <summary>
	''' Setting ObjectTrackingEnabled to False on this context before its first query makes rows
	''' from this and every other Table untracked. SubmitChanges then throws.
	''' </summary>
	Public ReadOnly Property tbl_Users() As System.Data.Linq.Table(Of tbl_User)
		Get
			Return Me.GetTable(Of tbl_User)
		End Get
	End Property
	
	''' <summary>
	''' A DataContext is not thread-safe. Queries on this table and calls to SubmitChanges on the
	''' same instance must not run from two threads at once.
	''' </summary>
	Public ReadOnly Property tbl_RadResultObservations() As System.Data.Linq.Table(Of tbl_RadResultObservation)
		Get
			Return Me.GetTable(Of tbl_RadResultObservation)
		End Get
	End Property
	
	''' <summary>
	''' The row type is vie_CustomersAndPhoneNumber. The plural Customers stays in the type name,
	''' and only the last word is singular.
	''' </summary>
	Public ReadOnly Property vie_CustomersAndPhoneNumbers() As System.Data.Linq.Table(Of vie_CustomersAndPhoneNumber)
		Get
			Return Me.GetTable(Of vie_CustomersAndPhoneNumber)
		End Get
	End Property
	
	''' <summary>
	''' The row types for this and the next two properties are tbl_HospitaliseStable,
	''' tbl_HospitaliseBox and tbl_Hospitalise. tbl_HospitaliseBoxes adds es, not s.
	''' </summary>
	Public ReadOnly Property tbl_HospitaliseStables() As System.Data.Linq.Table(Of tbl_HospitaliseStable)
		Get
			Return Me.GetTable(Of tbl_HospitaliseStable)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseBoxes() As System.Data.Linq.Table(Of tbl_HospitaliseBox)
		Get
			Return Me.GetTable(Of tbl_HospitaliseBox)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Hospitalises() As System.Data.Linq.Table(Of tbl_Hospitalise)
		Get
			Return Me.GetTable(Of tbl_Hospitalise)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InsuranceCompanyServiceCodes() As System.Data.Linq.Table(Of tbl_InsuranceCompanyServiceCode)
		Get
			Return Me.GetTable(Of tbl_InsuranceCompanyServiceCode)
		End Get
	End Property
	
	''' <summary>
	''' The survey Tables are spread through this class: result infos, results and question options
	''' here, and template questions, questions and templates further down. Each is fetched by its
	''' own property, and their order here has no effect on queries.
	''' </summary>
	Public ReadOnly Property tbl_SurveyResultInfos() As System.Data.Linq.Table(Of tbl_SurveyResultInfo)
		Get
			Return Me.GetTable(Of tbl_SurveyResultInfo)
		End Get
	End Property
	
	Public ReadOnly Property tbl_SurveyResults() As System.Data.Linq.Table(Of tbl_SurveyResult)
		Get
			Return Me.GetTable(Of tbl_SurveyResult)
		End Get
	End Property
	
	Public ReadOnly Property tbl_SurveyQuestionOptions() As System.Data.Linq.Table(Of tbl_SurveyQuestionOption)
		Get
			Return Me.GetTable(Of tbl_SurveyQuestionOption)
		End Get
	End Property
	
	''' <summary>
	''' If tbl_ExportSub is mapped with a primary key, editing a property of a row read here marks
	''' it changed in this context. The next SubmitChanges then sends an UPDATE for that row.
	''' </summary>
	Public ReadOnly Property tbl_ExportSubs() As System.Data.Linq.Table(Of tbl_ExportSub)
		Get
			Return Me.GetTable(Of tbl_ExportSub)
		End Get
	End Property
	
	''' <summary>
	''' tbl_AccountClientExportSetting here and tbl_AccountClientAutomatedExportSetting further down
	''' are separate row types with separate Tables.
	''' </summary>
	Public ReadOnly Property tbl_AccountClientExportSettings() As System.Data.Linq.Table(Of tbl_AccountClientExportSetting)
		Get
			Return Me.GetTable(Of tbl_AccountClientExportSetting)
		End Get
	End Property
	
	''' <summary>
	''' Treatment plans here and treatment plan templates (tbl_HospitaliseTreatmentPlanTemplate)
	''' further down are separate row types. Nothing in this class copies rows from one to the
	''' other.
	''' </summary>
	Public ReadOnly Property tbl_HospitaliseTreatmentPlans() As System.Data.Linq.Table(Of tbl_HospitaliseTreatmentPlan)
		Get
			Return Me.GetTable(Of tbl_HospitaliseTreatmentPlan)
		End Get
	End Property
	
	Public ReadOnly Property tbl_SurveyTemplateQuestions() As System.Data.Linq.Table(Of tbl_SurveyTemplateQuestion)
		Get
			Return Me.GetTable(Of tbl_SurveyTemplateQuestion)
		End Get
	End Property
	
	''' <summary>
	''' A Select that projects only some columns of tbl_Photo sends SQL for only those columns. The
	''' projected objects are not tracked, so changing them is not saved by SubmitChanges.
	''' </summary>
	Public ReadOnly Property tbl_Photos() As System.Data.Linq.Table(Of tbl_Photo)
		Get
			Return Me.GetTable(Of tbl_Photo)
		End Get
	End Property
	
	''' <summary>
	''' If the row type's mapping applies UpdateCheck to its columns, SubmitChanges throws
	''' ChangeConflictException when a row read here was changed in the database after it was read.
	''' The queued changes stay pending.
	''' </summary>
	Public ReadOnly Property tbl_CleanCashSettings() As System.Data.Linq.Table(Of tbl_CleanCashSetting)
		Get
			Return Me.GetTable(Of tbl_CleanCashSetting)
		End Get
	End Property
	
	Public ReadOnly Property tbl_SurveyQuestions() As System.Data.Linq.Table(Of tbl_SurveyQuestion)
		Get
			Return Me.GetTable(Of tbl_SurveyQuestion)
		End Get
	End Property
	
	Public ReadOnly Property tbl_SurveyTemplates() As System.Data.Linq.Table(Of tbl_SurveyTemplate)
		Get
			Return Me.GetTable(Of tbl_SurveyTemplate)
		End Get
	End Property
	
	''' <summary>
	''' DataLoadOptions set on this context apply to queries through every property, including this
	''' one. They must be set before the first query, and setting them afterwards throws.
	''' </summary>
	Public ReadOnly Property tbl_PriceHeadlines() As System.Data.Linq.Table(Of tbl_PriceHeadline)
		Get
			Return Me.GetTable(Of tbl_PriceHeadline)
		End Get
	End Property
	
	''' <summary>
	''' The property ends in -ies, and the row type is tbl_InsuranceCompany.
	''' </summary>
	Public ReadOnly Property tbl_InsuranceCompanies() As System.Data.Linq.Table(Of tbl_InsuranceCompany)
		Get
			Return Me.GetTable(Of tbl_InsuranceCompany)
		End Get
	End Property
	
	''' <summary>
	''' DeleteAllOnSubmit on this table takes a sequence and queues one delete per tracked row.
	''' SubmitChanges sends these as separate DELETE statements, not as a single set-based
	''' statement.
	''' </summary>
	Public ReadOnly Property tbl_AttachmentTemplates() As System.Data.Linq.Table(Of tbl_AttachmentTemplate)
		Get
			Return Me.GetTable(Of tbl_AttachmentTemplate)
		End Get
	End Property
	
	Public ReadOnly Property tbl_AccountClients() As System.Data.Linq.Table(Of tbl_AccountClient)
		Get
			Return Me.GetTable(Of tbl_AccountClient)
		End Get
	End Property
	
	''' <summary>
	''' The inventory Tables from here to tbl_InventoryStockCountItems each return a separate row
	''' type. This class only hands out each Table; how items, units, batches, locations and stock
	''' levels relate is left to the row types and the queries.
	''' </summary>
	Public ReadOnly Property tbl_InventoryAssemblyParts() As System.Data.Linq.Table(Of tbl_InventoryAssemblyPart)
		Get
			Return Me.GetTable(Of tbl_InventoryAssemblyPart)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryUnitLocationDefaultLevels() As System.Data.Linq.Table(Of tbl_InventoryUnitLocationDefaultLevel)
		Get
			Return Me.GetTable(Of tbl_InventoryUnitLocationDefaultLevel)
		End Get
	End Property
	
	''' <summary>
	''' The property ends in -es, and the row type is tbl_InventoryBatch.
	''' </summary>
	Public ReadOnly Property tbl_InventoryBatches() As System.Data.Linq.Table(Of tbl_InventoryBatch)
		Get
			Return Me.GetTable(Of tbl_InventoryBatch)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryItemSuppliers() As System.Data.Linq.Table(Of tbl_InventoryItemSupplier)
		Get
			Return Me.GetTable(Of tbl_InventoryItemSupplier)
		End Get
	End Property
	
	''' <summary>
	''' tbl_InventoryMovement here and vie_StockMovement above are different row types with separate
	''' Tables.
	''' </summary>
	Public ReadOnly Property tbl_InventoryMovements() As System.Data.Linq.Table(Of tbl_InventoryMovement)
		Get
			Return Me.GetTable(Of tbl_InventoryMovement)
		End Get
	End Property
	
	''' <summary>
	''' The property ends in -ies, and the row type is tbl_InventoryOrderDelivery. Its detail rows
	''' come from the next property.
	''' </summary>
	Public ReadOnly Property tbl_InventoryOrderDeliveries() As System.Data.Linq.Table(Of tbl_InventoryOrderDelivery)
		Get
			Return Me.GetTable(Of tbl_InventoryOrderDelivery)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryOrderDeliveryDetails() As System.Data.Linq.Table(Of tbl_InventoryOrderDeliveryDetail)
		Get
			Return Me.GetTable(Of tbl_InventoryOrderDeliveryDetail)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryProcessedBills() As System.Data.Linq.Table(Of tbl_InventoryProcessedBill)
		Get
			Return Me.GetTable(Of tbl_InventoryProcessedBill)
		End Get
	End Property
	
#If False Then
	Public ReadOnly Property tbl_InventoryPurchaseOrders() As System.Data.Linq.Table(Of tbl_InventoryPurchaseOrder)
		Get
			Return Me.GetTable(Of tbl_InventoryPurchaseOrder)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryPurchaseOrderDetails() As System.Data.Linq.Table(Of tbl_InventoryPurchaseOrderDetail)
		Get
			Return Me.GetTable(Of tbl_InventoryPurchaseOrderDetail)
		End Get
	End Property
#End If
	
	''' <summary>
	''' This table returns tbl_InventoryStockLevel rows. Per-day stock levels come instead from
	''' usp_InventoryGetStockLevelsPerDay at the end of this class, whose rows are a separate result
	''' type.
	''' </summary>
	Public ReadOnly Property tbl_InventoryStockLevels() As System.Data.Linq.Table(Of tbl_InventoryStockLevel)
		Get
			Return Me.GetTable(Of tbl_InventoryStockLevel)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventorySuppliers() As System.Data.Linq.Table(Of tbl_InventorySupplier)
		Get
			Return Me.GetTable(Of tbl_InventorySupplier)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventorySupplierContacts() As System.Data.Linq.Table(Of tbl_InventorySupplierContact)
		Get
			Return Me.GetTable(Of tbl_InventorySupplierContact)
		End Get
	End Property
	
	''' <summary>
	''' tbl_InventoryUnit and tbl_MetricSystemUnit, a few properties down, are different row types
	''' even though both names end in Unit.
	''' </summary>
	Public ReadOnly Property tbl_InventoryUnits() As System.Data.Linq.Table(Of tbl_InventoryUnit)
		Get
			Return Me.GetTable(Of tbl_InventoryUnit)
		End Get
	End Property
	
	Public ReadOnly Property tbl_BusinessRules() As System.Data.Linq.Table(Of tbl_BusinessRule)
		Get
			Return Me.GetTable(Of tbl_BusinessRule)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryLocations() As System.Data.Linq.Table(Of tbl_InventoryLocation)
		Get
			Return Me.GetTable(Of tbl_InventoryLocation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryUnitLocalPermissions() As System.Data.Linq.Table(Of tbl_InventoryUnitLocalPermission)
		Get
			Return Me.GetTable(Of tbl_InventoryUnitLocalPermission)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryClinicPermissions() As System.Data.Linq.Table(Of tbl_InventoryClinicPermission)
		Get
			Return Me.GetTable(Of tbl_InventoryClinicPermission)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryStockCounts() As System.Data.Linq.Table(Of tbl_InventoryStockCount)
		Get
			Return Me.GetTable(Of tbl_InventoryStockCount)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MetricSystemUnits() As System.Data.Linq.Table(Of tbl_MetricSystemUnit)
		Get
			Return Me.GetTable(Of tbl_MetricSystemUnit)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryStockCountItems() As System.Data.Linq.Table(Of tbl_InventoryStockCountItem)
		Get
			Return Me.GetTable(Of tbl_InventoryStockCountItem)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalPriceClinicFactors() As System.Data.Linq.Table(Of tbl_JournalPriceClinicFactor)
		Get
			Return Me.GetTable(Of tbl_JournalPriceClinicFactor)
		End Get
	End Property
	
	''' <summary>
	''' Queries against this table run SQL each time they are enumerated. This class keeps no copy
	''' of the rows beyond the identity cache of tracked entities.
	''' </summary>
	Public ReadOnly Property tbl_ZipCodes() As System.Data.Linq.Table(Of tbl_ZipCode)
		Get
			Return Me.GetTable(Of tbl_ZipCode)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Medicines() As System.Data.Linq.Table(Of tbl_Medicine)
		Get
			Return Me.GetTable(Of tbl_Medicine)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Clinics() As System.Data.Linq.Table(Of tbl_Clinic)
		Get
			Return Me.GetTable(Of tbl_Clinic)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PriceFactors() As System.Data.Linq.Table(Of tbl_PriceFactor)
		Get
			Return Me.GetTable(Of tbl_PriceFactor)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Regions() As System.Data.Linq.Table(Of tbl_Region)
		Get
			Return Me.GetTable(Of tbl_Region)
		End Get
	End Property
	
	Public ReadOnly Property tbl_WebServiceComunicationLogs() As System.Data.Linq.Table(Of tbl_WebServiceComunicationLog)
		Get
			Return Me.GetTable(Of tbl_WebServiceComunicationLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ExternalServiceAccounts() As System.Data.Linq.Table(Of tbl_ExternalServiceAccount)
		Get
			Return Me.GetTable(Of tbl_ExternalServiceAccount)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ExternalServiceCases() As System.Data.Linq.Table(Of tbl_ExternalServiceCase)
		Get
			Return Me.GetTable(Of tbl_ExternalServiceCase)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ExternalServiceCaseCommunications() As System.Data.Linq.Table(Of tbl_ExternalServiceCaseCommunication)
		Get
			Return Me.GetTable(Of tbl_ExternalServiceCaseCommunication)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CollectionJournalMedicines() As System.Data.Linq.Table(Of tbl_CollectionJournalMedicine)
		Get
			Return Me.GetTable(Of tbl_CollectionJournalMedicine)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseMedicinePlans() As System.Data.Linq.Table(Of tbl_HospitaliseMedicinePlan)
		Get
			Return Me.GetTable(Of tbl_HospitaliseMedicinePlan)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineAdmins() As System.Data.Linq.Table(Of tbl_MedicineAdmin)
		Get
			Return Me.GetTable(Of tbl_MedicineAdmin)
		End Get
	End Property
	
	Public ReadOnly Property vie_MedicineSubstances() As System.Data.Linq.Table(Of vie_MedicineSubstance)
		Get
			Return Me.GetTable(Of vie_MedicineSubstance)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PaymentServices() As System.Data.Linq.Table(Of tbl_PaymentService)
		Get
			Return Me.GetTable(Of tbl_PaymentService)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PaymentServiceLogs() As System.Data.Linq.Table(Of tbl_PaymentServiceLog)
		Get
			Return Me.GetTable(Of tbl_PaymentServiceLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicinePackageClinics() As System.Data.Linq.Table(Of tbl_MedicinePackageClinic)
		Get
			Return Me.GetTable(Of tbl_MedicinePackageClinic)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabOrderSubWs() As System.Data.Linq.Table(Of tbl_LabOrderSubW)
		Get
			Return Me.GetTable(Of tbl_LabOrderSubW)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabPrices() As System.Data.Linq.Table(Of tbl_LabPrice)
		Get
			Return Me.GetTable(Of tbl_LabPrice)
		End Get
	End Property
	
	''' <summary>
	''' The property name and the row type name differ in their last letter. Queries written against
	''' the type must use tbl_JournalDiagnosi.
	''' </summary>
	Public ReadOnly Property tbl_JournalDiagnosis() As System.Data.Linq.Table(Of tbl_JournalDiagnosi)
		Get
			Return Me.GetTable(Of tbl_JournalDiagnosi)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PriceJournals() As System.Data.Linq.Table(Of tbl_PriceJournal)
		Get
			Return Me.GetTable(Of tbl_PriceJournal)
		End Get
	End Property
	
	Public ReadOnly Property tbl_BillSubs() As System.Data.Linq.Table(Of tbl_BillSub)
		Get
			Return Me.GetTable(Of tbl_BillSub)
		End Get
	End Property
	
	Public ReadOnly Property tbl_RosterAppointments() As System.Data.Linq.Table(Of tbl_RosterAppointment)
		Get
			Return Me.GetTable(Of tbl_RosterAppointment)
		End Get
	End Property
	
	''' <summary>
	''' This row type keeps the full word, tbl_JournalDiagnosisLocation, unlike tbl_JournalDiagnosi
	''' above. Each type name must be written as it stands.
	''' </summary>
	Public ReadOnly Property tbl_JournalDiagnosisLocations() As System.Data.Linq.Table(Of tbl_JournalDiagnosisLocation)
		Get
			Return Me.GetTable(Of tbl_JournalDiagnosisLocation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DiagnosisLocations() As System.Data.Linq.Table(Of tbl_DiagnosisLocation)
		Get
			Return Me.GetTable(Of tbl_DiagnosisLocation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MailMergeCustomerSearches() As System.Data.Linq.Table(Of tbl_MailMergeCustomerSearch)
		Get
			Return Me.GetTable(Of tbl_MailMergeCustomerSearch)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Bills() As System.Data.Linq.Table(Of tbl_Bill)
		Get
			Return Me.GetTable(Of tbl_Bill)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Tasks() As System.Data.Linq.Table(Of tbl_Task)
		Get
			Return Me.GetTable(Of tbl_Task)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalMedicines() As System.Data.Linq.Table(Of tbl_JournalMedicine)
		Get
			Return Me.GetTable(Of tbl_JournalMedicine)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryNotifications() As System.Data.Linq.Table(Of tbl_InventoryNotification)
		Get
			Return Me.GetTable(Of tbl_InventoryNotification)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Referrals() As System.Data.Linq.Table(Of tbl_Referral)
		Get
			Return Me.GetTable(Of tbl_Referral)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactCustomers() As System.Data.Linq.Table(Of tbl_ContactCustomer)
		Get
			Return Me.GetTable(Of tbl_ContactCustomer)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Journals() As System.Data.Linq.Table(Of tbl_Journal)
		Get
			Return Me.GetTable(Of tbl_Journal)
		End Get
	End Property
	
	''' <summary>
	''' The property ends in -ies, and the row type is tbl_ReminderHistory. Its sub rows come from
	''' the next property, typed tbl_ReminderHistorySub.
	''' </summary>
	Public ReadOnly Property tbl_ReminderHistories() As System.Data.Linq.Table(Of tbl_ReminderHistory)
		Get
			Return Me.GetTable(Of tbl_ReminderHistory)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ReminderHistorySubs() As System.Data.Linq.Table(Of tbl_ReminderHistorySub)
		Get
			Return Me.GetTable(Of tbl_ReminderHistorySub)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Reminders() As System.Data.Linq.Table(Of tbl_Reminder)
		Get
			Return Me.GetTable(Of tbl_Reminder)
		End Get
	End Property
	
	''' <summary>
	''' The row type is tbl_TempData, and the property adds s to Data.
	''' </summary>
	Public ReadOnly Property tbl_TempDatas() As System.Data.Linq.Table(Of tbl_TempData)
		Get
			Return Me.GetTable(Of tbl_TempData)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Labs() As System.Data.Linq.Table(Of tbl_Lab)
		Get
			Return Me.GetTable(Of tbl_Lab)
		End Get
	End Property
	
	''' <summary>
	''' The row type tbl_DiagnosisSynonym keeps Diagnosis in full, unlike tbl_Diagnosi used by the
	''' tbl_Diagnosis property below.
	''' </summary>
	Public ReadOnly Property tbl_DiagnosisSynonyms() As System.Data.Linq.Table(Of tbl_DiagnosisSynonym)
		Get
			Return Me.GetTable(Of tbl_DiagnosisSynonym)
		End Get
	End Property
	
	''' <summary>
	''' The property name and the row type name differ in their last letter, as with
	''' tbl_JournalDiagnosis above. Queries written against the type must use tbl_Diagnosi.
	''' </summary>
	Public ReadOnly Property tbl_Diagnosis() As System.Data.Linq.Table(Of tbl_Diagnosi)
		Get
			Return Me.GetTable(Of tbl_Diagnosi)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PaymentServiceSettings() As System.Data.Linq.Table(Of tbl_PaymentServiceSetting)
		Get
			Return Me.GetTable(Of tbl_PaymentServiceSetting)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicinePackages() As System.Data.Linq.Table(Of tbl_MedicinePackage)
		Get
			Return Me.GetTable(Of tbl_MedicinePackage)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Macros() As System.Data.Linq.Table(Of tbl_Macro)
		Get
			Return Me.GetTable(Of tbl_Macro)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Consents() As System.Data.Linq.Table(Of tbl_Consent)
		Get
			Return Me.GetTable(Of tbl_Consent)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CustomerConsentExtendedValidities() As System.Data.Linq.Table(Of tbl_CustomerConsentExtendedValidity)
		Get
			Return Me.GetTable(Of tbl_CustomerConsentExtendedValidity)
		End Get
	End Property
	
	''' <summary>
	''' tbl_ReminderType and vie_ReminderType, at the top of this class, are separate row types with
	''' separate Tables. A row read from one cannot be passed to the other's InsertOnSubmit or
	''' DeleteOnSubmit.
	''' </summary>
	Public ReadOnly Property tbl_ReminderTypes() As System.Data.Linq.Table(Of tbl_ReminderType)
		Get
			Return Me.GetTable(Of tbl_ReminderType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CustomerConsents() As System.Data.Linq.Table(Of tbl_CustomerConsent)
		Get
			Return Me.GetTable(Of tbl_CustomerConsent)
		End Get
	End Property
	
	Public ReadOnly Property tbl_UserSettings() As System.Data.Linq.Table(Of tbl_UserSetting)
		Get
			Return Me.GetTable(Of tbl_UserSetting)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DepartmentDeviations() As System.Data.Linq.Table(Of tbl_DepartmentDeviation)
		Get
			Return Me.GetTable(Of tbl_DepartmentDeviation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CashRegisters() As System.Data.Linq.Table(Of tbl_CashRegister)
		Get
			Return Me.GetTable(Of tbl_CashRegister)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CashTransactionExports() As System.Data.Linq.Table(Of tbl_CashTransactionExport)
		Get
			Return Me.GetTable(Of tbl_CashTransactionExport)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Prescriptions() As System.Data.Linq.Table(Of tbl_Prescription)
		Get
			Return Me.GetTable(Of tbl_Prescription)
		End Get
	End Property
	
	Public ReadOnly Property tbl_RosterLabels() As System.Data.Linq.Table(Of tbl_RosterLabel)
		Get
			Return Me.GetTable(Of tbl_RosterLabel)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseMedicineWorklists() As System.Data.Linq.Table(Of tbl_HospitaliseMedicineWorklist)
		Get
			Return Me.GetTable(Of tbl_HospitaliseMedicineWorklist)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseTreatmentWorklists() As System.Data.Linq.Table(Of tbl_HospitaliseTreatmentWorklist)
		Get
			Return Me.GetTable(Of tbl_HospitaliseTreatmentWorklist)
		End Get
	End Property
	
	Public ReadOnly Property tbl_SmsTemplates() As System.Data.Linq.Table(Of tbl_SmsTemplate)
		Get
			Return Me.GetTable(Of tbl_SmsTemplate)
		End Get
	End Property
	
	Public ReadOnly Property tbl_AccountClientAccountSumDeviations() As System.Data.Linq.Table(Of tbl_AccountClientAccountSumDeviation)
		Get
			Return Me.GetTable(Of tbl_AccountClientAccountSumDeviation)
		End Get
	End Property
	
	''' <summary>
	''' This property also has the same name as its row type. Renaming either one means keeping the
	''' Of clause in the getter pointing at the type.
	''' </summary>
	Public ReadOnly Property tbl_LoyaltyProviderRegistrationStatus() As System.Data.Linq.Table(Of tbl_LoyaltyProviderRegistrationStatus)
		Get
			Return Me.GetTable(Of tbl_LoyaltyProviderRegistrationStatus)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Inseminations() As System.Data.Linq.Table(Of tbl_Insemination)
		Get
			Return Me.GetTable(Of tbl_Insemination)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InseminationSalaryCodes() As System.Data.Linq.Table(Of tbl_InseminationSalaryCode)
		Get
			Return Me.GetTable(Of tbl_InseminationSalaryCode)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Sires() As System.Data.Linq.Table(Of tbl_Sire)
		Get
			Return Me.GetTable(Of tbl_Sire)
		End Get
	End Property
	
	Public ReadOnly Property tbl_SalaryCodes() As System.Data.Linq.Table(Of tbl_SalaryCode)
		Get
			Return Me.GetTable(Of tbl_SalaryCode)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactAddresses() As System.Data.Linq.Table(Of tbl_ContactAddress)
		Get
			Return Me.GetTable(Of tbl_ContactAddress)
		End Get
	End Property
	
	''' <summary>
	''' The property ends in -es, and the row type is tbl_Address. It is a different row type from
	''' tbl_ContactAddress above.
	''' </summary>
	Public ReadOnly Property tbl_Addresses() As System.Data.Linq.Table(Of tbl_Address)
		Get
			Return Me.GetTable(Of tbl_Address)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseTemplates() As System.Data.Linq.Table(Of tbl_HospitaliseTemplate)
		Get
			Return Me.GetTable(Of tbl_HospitaliseTemplate)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseTreatmentPlanTemplates() As System.Data.Linq.Table(Of tbl_HospitaliseTreatmentPlanTemplate)
		Get
			Return Me.GetTable(Of tbl_HospitaliseTreatmentPlanTemplate)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseMedicinePlanTemplates() As System.Data.Linq.Table(Of tbl_HospitaliseMedicinePlanTemplate)
		Get
			Return Me.GetTable(Of tbl_HospitaliseMedicinePlanTemplate)
		End Get
	End Property
	
	Public ReadOnly Property tbl_AccountClientAutomatedExportSettings() As System.Data.Linq.Table(Of tbl_AccountClientAutomatedExportSetting)
		Get
			Return Me.GetTable(Of tbl_AccountClientAutomatedExportSetting)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Exports() As System.Data.Linq.Table(Of tbl_Export)
		Get
			Return Me.GetTable(Of tbl_Export)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ExportDefinitions() As System.Data.Linq.Table(Of tbl_ExportDefinition)
		Get
			Return Me.GetTable(Of tbl_ExportDefinition)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PaymentServiceImportLogs() As System.Data.Linq.Table(Of tbl_PaymentServiceImportLog)
		Get
			Return Me.GetTable(Of tbl_PaymentServiceImportLog)
		End Get
	End Property
	
	''' <summary>
	''' Within one context instance, two queries on this table that return the same customer row
	''' yield the same tbl_Customer object, provided the type is mapped with a primary key.
	''' </summary>
	Public ReadOnly Property tbl_Customers() As System.Data.Linq.Table(Of tbl_Customer)
		Get
			Return Me.GetTable(Of tbl_Customer)
		End Get
	End Property
	
	''' <summary>
	''' Calls the LIFO (last in, first out) unit cost procedure for one item in one warehouse. Both
	''' arguments are nullable; Nothing reaches the procedure as SQL NULL, and the procedure decides
	''' what NULL means. The FIFO variant below has the same parameters but its own result type, so
	''' switching between the two also changes the row type callers receive.
	''' </summary>
	<System.Data.Linq.Mapping.Function(Name:="dbo.usp_InventoryGetLIFOCurrentUnitCostAndCount")>  _
	Public Function usp_InventoryGetLIFOCurrentUnitCostAndCount(<System.Data.Linq.Mapping.Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <System.Data.Linq.Mapping.Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetLIFOCurrentUnitCostAndCountResult)
		' ExecuteMethodCall reads the Function and Parameter attributes from the method passed to
		' it, so MethodBase.GetCurrentMethod must run inside this method and the arguments must
		' follow the declared parameter order. A new procedure parameter needs a matching
		' attributed parameter in the signature and an argument added here at the same position. A
		' parameter name that does not match the procedure fails only when the call reaches SQL
		' Server, not at compile time.
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodBase.GetCurrentMethod,MethodInfo), itemID, warehouseID)
		' The procedure runs during ExecuteMethodCall, but its rows are read lazily from an open
		' data reader. The ISingleResult can be enumerated only once; a second pass throws
		' InvalidOperationException, so call ToList if the rows are needed more than once. The
		' procedure's own RETURN value is in ISingleResult.ReturnValue and is set only after all
		' rows have been read.
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetLIFOCurrentUnitCostAndCountResult))
	End Function
	
	''' <summary>
	''' Calls the FIFO (first in, first out) counterpart of the LIFO call above, with the same
	''' ItemID and WarehouseID parameters. Nothing for either argument is sent as SQL NULL.
	''' </summary>
	<System.Data.Linq.Mapping.Function(Name:="dbo.usp_InventoryGetFIFOCurrentUnitCostAndCount")>  _
	Public Function usp_InventoryGetFIFOCurrentUnitCostAndCount(<System.Data.Linq.Mapping.Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <System.Data.Linq.Mapping.Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetFIFOCurrentUnitCostAndCountResult)
		' This uses the same call pattern as the LIFO method above. For itemID 12 and warehouseID
		' Nothing, the procedure receives @ItemID = 12 and @WarehouseID = NULL. A plain Integer
		' argument such as 12 widens to Nullable(Of Integer) without a cast.
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodBase.GetCurrentMethod,MethodInfo), itemID, warehouseID)
		' The type in this CType and the return type in the signature must name the same result
		' type, because ExecuteMethodCall builds its result from the declared return type. A
		' mismatch fails at compile time or with InvalidCastException when the method is called.
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetFIFOCurrentUnitCostAndCountResult))
	End Function
	
	''' <summary>
	''' Calls the FIFO procedure that returns aggregated cost movements rather than a single current
	''' cost, using the same ItemID and WarehouseID parameters as the two cost calls. Its rows use
	''' their own result type, which is separate from the current-cost result types.
	''' </summary>
	<System.Data.Linq.Mapping.Function(Name:="dbo.usp_InventoryGetFIFOAggregatedCostUnitMovements")>  _
	Public Function usp_InventoryGetFIFOAggregatedCostUnitMovements(<System.Data.Linq.Mapping.Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <System.Data.Linq.Mapping.Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetFIFOAggregatedCostUnitMovementsResult)
		' Until the rows are read or the ISingleResult is disposed, its data reader stays open on
		' this context's connection. Another query on the same context during that time can fail
		' unless the connection allows multiple active result sets.
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodBase.GetCurrentMethod,MethodInfo), itemID, warehouseID)
		' The caller receives an ISingleResult, which is IDisposable, and disposing it, for
		' example with a Using block, closes the reader. Each movement row is a
		' usp_InventoryGetFIFOAggregatedCostUnitMovementsResult.
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetFIFOAggregatedCostUnitMovementsResult))
	End Function
	
	''' <summary>
	''' Unlike the cost calls, this procedure takes ItemID and Count, and no warehouse argument is
	''' passed from this layer. The Count value goes to the procedure unchanged, and Nothing is sent
	''' as SQL NULL.
	''' </summary>
	<System.Data.Linq.Mapping.Function(Name:="dbo.usp_InventoryGetStockLevelsPerDay")>  _
	Public Function usp_InventoryGetStockLevelsPerDay(<System.Data.Linq.Mapping.Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <System.Data.Linq.Mapping.Parameter(Name:="Count", DbType:="Int")> ByVal count As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetStockLevelsPerDayResult)
		' count is passed as @Count unchanged. For itemID 7 and count 30, the procedure receives
		' @ItemID = 7 and @Count = 30, and what that number means is decided inside the procedure.
		' Both parameters are 32-bit Int, matching Nullable(Of Integer).
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodBase.GetCurrentMethod,MethodInfo), itemID, count)
		' The returned result is IEnumerable, not IQueryable. LINQ operators applied to it run in
		' memory on the rows as they are read, so a filter added here does not shorten what the
		' procedure sends back.
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetStockLevelsPerDayResult))
	End Function
End Class
