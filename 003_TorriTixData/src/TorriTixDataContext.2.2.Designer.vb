Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Reflection


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
	
#If False Then
	<[Function](Name:="dbo.usp_RosterGetUsersWithDepartments")>  _
	Public Function usp_RosterGetUsersWithDepartments() As ISingleResult(Of usp_RosterGetUsersWithDepartmentsResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo))
		Return CType(result.ReturnValue,ISingleResult(Of usp_RosterGetUsersWithDepartmentsResult))
	End Function
	
	<[Function](Name:="dbo.usp_InventoryGetLIFOCurrentUnitCostAndCount")>  _
	Public Function usp_InventoryGetLIFOCurrentUnitCostAndCount(<Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetLIFOCurrentUnitCostAndCountResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), itemID, warehouseID)
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetLIFOCurrentUnitCostAndCountResult))
	End Function
	
	<[Function](Name:="dbo.usp_InventoryGetFIFOCurrentUnitCostAndCount")>  _
	Public Function usp_InventoryGetFIFOCurrentUnitCostAndCount(<Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetFIFOCurrentUnitCostAndCountResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), itemID, warehouseID)
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetFIFOCurrentUnitCostAndCountResult))
	End Function
	
	<[Function](Name:="dbo.usp_InventoryGetFIFOAggregatedCostUnitMovements")>  _
	Public Function usp_InventoryGetFIFOAggregatedCostUnitMovements(<Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetFIFOAggregatedCostUnitMovementsResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), itemID, warehouseID)
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetFIFOAggregatedCostUnitMovementsResult))
	End Function
	
	<[Function](Name:="dbo.usp_InventoryGetStockLevelsPerDay")>  _
	Public Function usp_InventoryGetStockLevelsPerDay(<Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <Parameter(Name:="Count", DbType:="Int")> ByVal count As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetStockLevelsPerDayResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), itemID, count)
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetStockLevelsPerDayResult))
	End Function
	
	<[Function](Name:="dbo.usp_InventoryGetLIFOAggregatedCostUnitMovements")>  _
	Public Function usp_InventoryGetLIFOAggregatedCostUnitMovements(<Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetLIFOAggregatedCostUnitMovementsResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), itemID, warehouseID)
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetLIFOAggregatedCostUnitMovementsResult))
	End Function
	
	<[Function](Name:="dbo.usp_InventoryGetAverageAggregatedCostUnitMovements")>  _
	Public Function usp_InventoryGetAverageAggregatedCostUnitMovements(<Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetAverageAggregatedCostUnitMovementsResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), itemID, warehouseID)
		Return CType(result.ReturnValue,ISingleResult(Of usp_InventoryGetAverageAggregatedCostUnitMovementsResult))
	End Function
	
	<[Function](Name:="dbo.ufn_GetStockBalanceOnPeriod", IsComposable:=true)>  _
	Public Function ufn_GetStockBalanceOnPeriod(<Parameter(DbType:="DateTime")> ByVal dateFrom As System.Nullable(Of Date), <Parameter(DbType:="DateTime")> ByVal dateTo As System.Nullable(Of Date)) As IQueryable(Of ufn_GetStockBalanceOnPeriodResult)
		Return Me.CreateMethodCallQuery(Of ufn_GetStockBalanceOnPeriodResult)(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), dateFrom, dateTo)
	End Function
	
	<[Function](Name:="dbo.ufn_GetStockBalanceOnDate", IsComposable:=true)>  _
	Public Function ufn_GetStockBalanceOnDate(<Parameter(Name:="Date", DbType:="DateTime")> ByVal [date] As System.Nullable(Of Date)) As IQueryable(Of ufn_GetStockBalanceOnDateResult)
		Return Me.CreateMethodCallQuery(Of ufn_GetStockBalanceOnDateResult)(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), [date])
	End Function
	
	<[Function](Name:="dbo.ufn_GetStockMovementsInPeriod", IsComposable:=true)>  _
	Public Function ufn_GetStockMovementsInPeriod(<Parameter(Name:="DateFrom", DbType:="DateTime")> ByVal dateFrom As System.Nullable(Of Date), <Parameter(Name:="DateTo", DbType:="DateTime")> ByVal dateTo As System.Nullable(Of Date)) As IQueryable(Of ufn_GetStockMovementsInPeriodResult)
		Return Me.CreateMethodCallQuery(Of ufn_GetStockMovementsInPeriodResult)(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), dateFrom, dateTo)
	End Function
	
	<[Function](Name:="dbo.usp_ActiveAnimalAndOwnerByName")>  _
	Public Function usp_ActiveAnimalAndOwnerByName(<Parameter(DbType:="NVarChar(10)")> ByVal pName As String) As ISingleResult(Of usp_ActiveAnimalAndOwnerByNameResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), pName)
		Return CType(result.ReturnValue,ISingleResult(Of usp_ActiveAnimalAndOwnerByNameResult))
	End Function
	
	<[Function](Name:="dbo.usp_JournalsList")>  _
	Public Function usp_JournalsList(<Parameter(Name:="LanguageCode", DbType:="NVarChar(2)")> ByVal languageCode As String) As ISingleResult(Of usp_JournalsListResult)
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), languageCode)
		Return CType(result.ReturnValue,ISingleResult(Of usp_JournalsListResult))
	End Function
	
	<[Function](Name:="dbo.ufn_GetAnimalDiagnosesAsString", IsComposable:=true)>  _
	Public Function ufn_GetAnimalDiagnosesAsString(<Parameter(Name:="AnimalID", DbType:="Int")> ByVal animalID As System.Nullable(Of Integer)) As String
		Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), animalID).ReturnValue,String)
	End Function
	
	<[Function](Name:="dbo.ufn_GetAnimalMedicationsAsString", IsComposable:=true)>  _
	Public Function ufn_GetAnimalMedicationsAsString(<Parameter(Name:="AnimalID", DbType:="Int")> ByVal animalID As System.Nullable(Of Integer)) As String
		Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), animalID).ReturnValue,String)
	End Function
	
	<[Function](Name:="dbo.ufn_GetCustomerSpeciesAsString", IsComposable:=true)>  _
	Public Function ufn_GetCustomerSpeciesAsString(<Parameter(Name:="CustomerID", DbType:="Int")> ByVal customerID As System.Nullable(Of Integer), <Parameter(DbType:="VarChar(5)")> ByVal retLanguage As String) As String
		Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod,MethodInfo), customerID, retLanguage).ReturnValue,String)
	End Function
#End If
    
    Public NotInheritable Class JournalController
        
        Public WithEvents Journal As MedicalRecord
        
        Public WithEvents MedicalRecord As MedicalRecord
        
        Public WithEvents JournalStatus As JournalStatus
        
        Public WithEvents JournalAttachment As JournalAttachment
        
        Public WithEvents JournalAttachmentType As JournalAttachmentType
        
        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            MyBase.New
            Me.Journal = New MedicalRecord(pDbContext)
            Me.MedicalRecord = New MedicalRecord(pDbContext)
            Me.JournalStatus = New JournalStatus(pDbContext)
            Me.JournalAttachment = New JournalAttachment(pDbContext)
            Me.JournalAttachmentType = New JournalAttachmentType(pDbContext)
        End Sub
    End Class
    
    <EditorBrowsableAttribute(EditorBrowsableState.Never)>  _
    Public NotInheritable Class m_MedicalRecords
        
        Public WithEvents MedicalRecord As MedicalRecord
        
        Public WithEvents NavigationSchemas As m_NavigationSchemas
        
        Public WithEvents ChangeLogHelp As ChangeLogHelp
        
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            MyBase.New
            Me.MedicalRecord = New MedicalRecord(DbContext)
            Me.NavigationSchemas = New m_NavigationSchemas(DbContext)
            Me.ChangeLogHelp = New ChangeLogHelp(DbContext)
        End Sub
        
        Public Sub DiscardInsertsAndDeletes(ByVal data As DataContext)
            Dim cs As ChangeSet = data.GetChangeSet
            Dim insertedObj, deletedObj As Object
            For Each insertedObj In cs.Inserts
                data.GetTable(insertedObj.GetType).DeleteOnSubmit(insertedObj)
            Next
            For Each deletedObj In cs.Deletes
                data.GetTable(deletedObj.GetType).InsertOnSubmit(deletedObj)
            Next
        End Sub
        
        Public Sub DiscardUpdates(ByVal data As DataContext)
            Dim cs As ChangeSet = data.GetChangeSet
            Dim refresTables As New List(Of ITable)
            Dim tbl As ITable
            Dim UpdatedObj As Object
            For Each UpdatedObj In cs.Updates
                tbl = data.GetTable(UpdatedObj.GetType)
                If refresTables.Contains(tbl) Then Continue For
                refresTables.Add(tbl)
                data.Refresh(RefreshMode.OverwriteCurrentValues, tbl)
            Next
        End Sub
        
        <EditorBrowsableAttribute(EditorBrowsableState.Never)>  _
        Public NotInheritable Class m_NavigationSchemas
            
            Public WithEvents Schemas As LayoutSchema
            
            Public WithEvents Nodes As m_NavigationNodes
            
            Public WithEvents Departments As m_SchemaDepartments
            
            Public Sub New(ByVal DbContext As TorriTixDataContext)
                MyBase.New
                Me.Schemas = New LayoutSchema(DbContext)
                Me.Nodes = New m_NavigationNodes(DbContext)
                Me.Departments = New m_SchemaDepartments(DbContext)
            End Sub
            
            <EditorBrowsableAttribute(EditorBrowsableState.Never)>  _
            Public NotInheritable Class m_SchemaDepartments
                
                Public WithEvents Department As SchemaDepartment
                
                Public Sub New(ByVal DbContext As TorriTixDataContext)
                    MyBase.New
                    Me.Department = New SchemaDepartment(DbContext)
                End Sub
            End Class
            
            <EditorBrowsableAttribute(EditorBrowsableState.Never)>  _
            Public NotInheritable Class m_NavigationNodes
                
                Public WithEvents Node As SchemaNode
                
                Public WithEvents AssociatedAttachments As m_AssociatedAttachments
                
                Public Sub New(ByVal DbContext As TorriTixDataContext)
                    MyBase.New
                    Me.Node = New SchemaNode(DbContext)
                    Me.AssociatedAttachments = New m_AssociatedAttachments(DbContext)
                End Sub
                
                <EditorBrowsableAttribute(EditorBrowsableState.Never)>  _
                Public NotInheritable Class m_AssociatedAttachments
                    
                    Public WithEvents Attachment As AssociatedAttachmentType
                    
                    Public Sub New(ByVal DbContext As TorriTixDataContext)
                        MyBase.New
                        Me.Attachment = New AssociatedAttachmentType(DbContext)
                    End Sub
                End Class
            End Class
        End Class
    End Class
    
    Partial Public NotInheritable Class m_RichText
        
        Public WithEvents ChangeLogHelp As ChangeLogHelp
        
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            MyBase.New
            Me.RichTextTemplateDepartment = New RichTextTemplateDepartment(DbContext)
            Me.RichTextTemplateContent = New RichTextTemplateContent(DbContext)
            Me.RichTextTemplateMetaData = New RichTextTemplateMetaData(DbContext)
            Me.RichTextDocumentContent = New RichTextDocumentContent(DbContext)
            Me.RichTextDocumentMetaData = New RichTextDocumentMetaData(DbContext)
            Me.RichTextTemplateSpecies = New RichTextTemplateSpecies(DbContext)
            Me.RichTextTemplatePrices = New RichTextTemplatePrices(DbContext)
            Me.ChangeLogHelp = New ChangeLogHelp(DbContext)
        End Sub
    End Class
End Class
