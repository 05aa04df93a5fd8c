Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
	
	Partial Public NotInheritable Class MedicalRecord 
		
		Private ReadOnly Context As TorriTixDataContext
		
		#Region "Extensions"
		Public Function IsResponsibleUser() As Boolean
			Context.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, Context.tbl_Users)
			Dim foundUser As tbl_User = (From u In Context.tbl_Users Where u.col_ID = Security.User.UserId Select u).SingleOrDefault
			If foundUser Is Nothing Then Return False
			Return foundUser.col_IsResponsiblePersonal <> 0
		End Function
		
		Public Function IsResponsibleUser(ByVal pUserId As Integer) As Boolean
			Context.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, Context.tbl_Users)
			Dim foundUser As tbl_User = (From u In Context.tbl_Users Where u.col_ID = pUserId Select u).SingleOrDefault
			If foundUser Is Nothing Then Return False
			Return foundUser.col_IsResponsiblePersonal <> 0
		End Function
		
		Public Function CreateNewTreatment(ByVal pMedicalRecordId As Integer, ByVal pCollectionJournal As JournalCollectionTypeDescriptor) As tbl_JournalTreatment
			Dim t As String = pCollectionJournal.col_CollectionName
			Dim databaseText As String = (From c In Context.tbl_CollectionJournals Where c.col_ID = pCollectionJournal.col_ID Select New With {c.col_DefaultText}).FirstOrDefault.col_DefaultText
			If Not databaseText Is Nothing Then t = databaseText
			Dim responsibleUserID As Integer
			If IsResponsibleUser() Then
				responsibleUserID = Security.User.UserId
			Else
				Dim journal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId).SingleOrDefault
				If Not journal Is Nothing AndAlso journal.col_ResponsibleUserID.HasValue Then
					responsibleUserID = journal.col_ResponsibleUserID.Value
				Else
					responsibleUserID = Security.User.UserId
				End If
			End If
			Dim treatmentId As Integer = Interop.Interfaces.Main.CreateNewTreatment(pMedicalRecordId, t, responsibleUserID, pCollectionJournal.col_CollectionName, pCollectionJournal.col_ID)
			Dim ct As tbl_JournalTreatment = GetTreatmentById(treatmentId)
			Context.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, ct)
			Return ct
		End Function
		
		Public Function DeleteTreatment(ByVal pTreatmentId As Integer, ByVal pMedicalRecordId As Integer) As Boolean
			Return Interop.Interfaces.Main.DeleteTreatment(pMedicalRecordId, pTreatmentId)
		End Function
		
		Public Function DeleteTreatment(ByVal pTreatmentId As Integer) As Boolean
			Dim t As tbl_JournalTreatment = (From i In Context.tbl_JournalTreatments Where i.col_ID = pTreatmentId Select i).SingleOrDefault
			If Not t Is Nothing Then
				Context.tbl_JournalTreatments.DeleteOnSubmit(t)
				t.tbl_Journal.col_UserID = Security.User.UserId
				Context.SubmitChanges()
				Return True
			End If
			Return False
		End Function
		
		Public Function GetCollectionTypes(ByVal pCollectionType As Common.DevTypes.CollectionType, ByVal pSpeciesId As System.Nullable(Of Integer), Optional ByVal pDepartmentId As Integer = Integer.MinValue) As IQueryable(Of JournalCollectionTypeDescriptor)
			Dim q As IQueryable(Of tbl_CollectionJournal) = (From c In Context.tbl_CollectionJournals Where c.col_CollectionTypeEnumID = pCollectionType)
			If pSpeciesId.HasValue Then q = From s In q Where (s.col_AnimalSpeciesID.HasValue AndAlso s.col_AnimalSpeciesID.Value = pSpeciesId.Value) Or Not s.col_AnimalSpeciesID.HasValue
			If pDepartmentId <> Integer.MinValue Then q = From s In q Where (s.col_DepartmentID.HasValue And s.col_DepartmentID.Value = pDepartmentId) Or Not s.col_DepartmentID.HasValue
			Return From s In q Order By s.col_CollectionName Select New JournalCollectionTypeDescriptor With {.col_ID = s.col_ID, .col_CollectionName = s.col_CollectionName}
		End Function
		
		Public Function GetIsLocked(ByVal pRecordID As Integer) As Boolean
			Dim result As Boolean = False
			Dim journal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pRecordID).FirstOrDefault
			If Not journal Is Nothing AndAlso journal.col_IsJournalLocked.HasValue Then
				result = journal.col_IsJournalLocked.Value <> 0
			End If
			Return result
		End Function
		
		#End Region
		
		Public Class BillNumber 
			
			Private _col_ID As Integer
			
			Private _col_BillNumberDisplayed As String
			
			Public Sub New(ByVal pID As Integer, ByVal pBillNumber As String)
				MyBase.New
				Me.col_ID = pID
				Me.col_BillNumberDisplayed = pBillNumber
			End Sub
			
			Public Property col_ID As Integer
				Get
					Return Me._col_ID
				End Get
				Set
					Me._col_ID = value
				End Set
			End Property
			
			Public Property col_BillNumberDisplayed As String
				Get
					Return Me._col_BillNumberDisplayed
				End Get
				Set
					Me._col_BillNumberDisplayed = value
				End Set
			End Property
		End Class
		
		Public Class ActiveMedicalRecords 
			
			Private _col_DkJournalNo As String
			
			Private _col_SvJournalNo As String
			
			Private _col_JournalNo As String
			
			Private _col_Date As System.DateTime
			
			Private _col_Customer As String
			
			Private _col_AnimalName As String
			
			Private _col_JournalStatus As String
			
			Private _col_AnimalStatus As String
			
			Private _col_Species As String
			
			Private _col_Breed As String
			
			Private _col_Department As String
			
			Private _col_ID As Integer
			
			Private _col_Responsible As String
			
			Private _col_VisitNo As String
			
			Private _col_Color As System.Nullable(Of Integer)
			
			Public Sub New()
			End Sub
			
			Public Property col_DkJournalNo As String
				Get
					Return Me._col_DkJournalNo
				End Get
				Set
					Me._col_DkJournalNo = value
				End Set
			End Property
			
			Public Property col_SvJournalNo As String
				Get
					Return Me._col_SvJournalNo
				End Get
				Set
					Me._col_SvJournalNo = value
				End Set
			End Property
			
			Public Property col_JournalNo As String
				Get
					Return Me._col_JournalNo
				End Get
				Set
					Me._col_JournalNo = value
				End Set
			End Property
			
			Public Property col_Date As System.DateTime
				Get
					Return Me._col_Date
				End Get
				Set
					Me._col_Date = value
				End Set
			End Property
			
			Public Property col_Customer As String
				Get
					Return Me._col_Customer
				End Get
				Set
					Me._col_Customer = value
				End Set
			End Property
			
			Public Property col_AnimalName As String
				Get
					Return Me._col_AnimalName
				End Get
				Set
					Me._col_AnimalName = value
				End Set
			End Property
			
			Public Property col_JournalStatus As String
				Get
					Return Me._col_JournalStatus
				End Get
				Set
					Me._col_JournalStatus = value
				End Set
			End Property
			
			Public Property col_AnimalStatus As String
				Get
					Return Me._col_AnimalStatus
				End Get
				Set
					Me._col_AnimalStatus = value
				End Set
			End Property
			
			Public Property col_Species As String
				Get
					Return Me._col_Species
				End Get
				Set
					Me._col_Species = value
				End Set
			End Property
			
			Public Property col_Breed As String
				Get
					Return Me._col_Breed
				End Get
				Set
					Me._col_Breed = value
				End Set
			End Property
			
			Public Property col_Department As String
				Get
					Return Me._col_Department
				End Get
				Set
					Me._col_Department = value
				End Set
			End Property
			
			Public Property col_ID As Integer
				Get
					Return Me._col_ID
				End Get
				Set
					Me._col_ID = value
				End Set
			End Property
			
			Public Property col_Responsible As String
				Get
					Return Me._col_Responsible
				End Get
				Set
					Me._col_Responsible = value
				End Set
			End Property
			
			Public Property col_VisitNo As String
				Get
					Return Me._col_VisitNo
				End Get
				Set
					Me._col_VisitNo = value
				End Set
			End Property
			
			Public Property col_Color As System.Nullable(Of Integer)
				Get
					Return Me._col_Color
				End Get
				Set
					Me._col_Color = value
				End Set
			End Property
		End Class
	End Class
	
End Class
