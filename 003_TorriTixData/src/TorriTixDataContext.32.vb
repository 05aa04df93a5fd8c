Option Explicit On
Option Infer Off
Option Strict On

Imports System.Transactions
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraScheduler
Imports Torritix.Business.Rules
Imports Torritix.Business.Rules.TreatmentRules
Imports Torritix.Common.Costs
Imports Torritix.Common.DevTypes
Imports Torritix.Common.EnterpriseUnitProxy
Imports Torritix.Common.Forms
Imports Torritix.Common.Threading
Imports Torritix.Data.ProcNames
Imports Torritix.Invoicing.DataContract
Imports Torritix.Journals
Imports Torritix.Security
Imports System.Data.Linq
Imports Torritix.Binaries
Imports Torritix.Utility
Imports System.Linq.Dynamic
Imports System.Workflow.Runtime
Imports CommonJournalBLL
Imports CommonJournalBLL.JournalTypes
Imports CommonJournalBLL.Journal3DModels
Imports Torritix.Common
Imports Torritix.Common.DevTypes.Intervals
Imports Torritix.Data.x_SpeciesBreeds
Imports CommonBll
Imports System.Linq.Expressions
Imports Torritix.Invoicing.DataContract.InvoiceLine
Imports Torritix.Common.Costs.GroupCostByCostNeutralization
Imports CommonRes
Imports System.ComponentModel
Imports CommonJournalBLL.JournalTemplateUIUtil
Imports CommonJournalBLL.ComputedValueManager
Imports TorriTix.Lanbetix.Data.DataContract
Imports Torritix.Common.WorkFlows.DataContract.WorkFlowInstance
Imports Torritix.AppConfig
Imports Torritix.Data.utils
Imports Torritix.SQLChangeNotificationServiceLib
Imports Torritix.Utility.SQLChangeNotificationServiceSender
Imports Torritix.Common.WorkFlows.DataContract
Imports Torritix.ServiceInterface.DataContract
Imports Torritix.Common.CoreInfo
Imports Torritix.Common.CoreInfo.Team
Imports System.Runtime.CompilerServices
Imports Torritix.Security.User
Imports TorriTix.Business.Framework.Proxy


Partial Public Class TorriTixDataContext
	Inherits System.Data.Linq.DataContext

	Partial Public NotInheritable Class JournalAttachment

		Private ReadOnly m_DbContext As TorriTixDataContext

		' The GetJournalAttachmentByJournalId function retrieves all the Journal_Attachment info by JournalId.
		Public Function GetJournalAttachmentByJournalId(ByVal pJournalId As Integer) As IEnumerable(Of tbl_JournalAttachment)

			' AsEnumerable keeps the query deferred; it runs when enumerated, needs the
			' context alive, and yields an empty sequence when no row matches.
			Return (From a In m_DbContext.tbl_JournalAttachments
							Where a.col_JournalID = pJournalId).AsEnumerable()
		End Function

		' The UpdateJournalAttachment subroutine writes a tbl_JournalAttachment attachment to the database.
		' The function assumes that the tbl_JournalAttachment object has been inserted or attached to the Linq data context.
		Public Sub UpdateJournalAttachment(ByVal pOldJournalAttachment As tbl_JournalAttachment)
			' Write the changes to the database.
			With pOldJournalAttachment
			End With
			' SubmitChanges writes every pending change in the shared context, not just this
			' attachment.
			m_DbContext.SubmitChanges()
		End Sub

		' Helper routine to set the parent ID of a journal attachment row. The routine will save the parent record so that
		' it gets an ID and then after that it will assign the ID of the parent row to the supplied child row which is
		' then also saved.
		'
		' @return The method returns the child journal attachment row for which parent was set. You can make another method
		'         call to set more than one parent.
		'
		Public Function SetParentId(ByVal pJournalAttachmentParentId As Integer, ByVal pJournalAttachmentChildId As Integer) As tbl_JournalAttachment
			' Both rows are loaded before either is checked, and the parent is checked first,
			' so a missing parent is reported even when the child is also missing.
			Dim vParent As tbl_JournalAttachment = GetJournalAttachmentById(pJournalAttachmentParentId)
			Dim vChild As tbl_JournalAttachment = GetJournalAttachmentById(pJournalAttachmentChildId)

			If vParent Is Nothing Then
				Throw New ArgumentException(String.Format("The parent journal attachment row with ID {0} doesn't exist.", pJournalAttachmentParentId),
																	"pJournalAttachmentParentId")
			ElseIf vChild Is Nothing Then
				Throw New ArgumentException(String.Format("The child journal attachment row doesn't exist."), "pJournalAttachmentChildId")
			Else
				SetParentId(vParent, vChild)
				Return vChild
			End If
		End Function

		' Helper routine to set the parent ID of a journal attachment row. The routine will save the parent record so that
		' it gets an ID and then after that it will assign the ID of the parent row to the supplied child row which is
		' then also saved.
		Public Sub SetParentId(ByVal pJournalAttachmentParent As tbl_JournalAttachment, ByVal pJournalAttachmentChild As tbl_JournalAttachment)
			' If we have a parent without an ID, then save it.
			If pJournalAttachmentParent.col_ID <= 0 Then
				' SubmitChanges flushes every pending change in the context, so a parent
				' already queued for insert gets its database-generated ID here.
				m_DbContext.SubmitChanges()

				' Now that we haven't been able to save the parent, it means that it has a temporary ID that can't be used.
				If pJournalAttachmentParent.col_ID <= 0 Then
					' The ID is still zero or below after the flush, so the parent was not
					' pending; queue it for insert and submit again to get an ID.
					m_DbContext.tbl_JournalAttachments.InsertOnSubmit(pJournalAttachmentParent)
					m_DbContext.SubmitChanges()
				End If
			End If

			' This must come after the parent has a positive ID, or the child would point at
			' zero or a temporary value.
			pJournalAttachmentChild.col_JournalAttachmentParentID = pJournalAttachmentParent.col_ID
			' This submits the child and any other change pending in the context, not only the
			' parent link.
			m_DbContext.SubmitChanges()
		End Sub

		' The DeleteJournalAttachment function deletes the Journal Attachment info row with the specified ID.
		' Nothing is deleted and False is returned if there is no row with the specified ID.
		Public Function DeleteJournalAttachment(ByVal pJournalAttachmentId As Integer, Optional pSubmitChanges As Boolean = True) As Boolean
			' Fetch and delete the specified journal attachment info.
			Dim vJournalAttachment As tbl_JournalAttachment = Nothing
			vJournalAttachment = (From a In m_DbContext.tbl_JournalAttachments
														Where a.col_ID = pJournalAttachmentId).FirstOrDefault

			' If we didn't find any row, then we are done.
			If vJournalAttachment Is Nothing Then Return False

			' Delete and return.
			m_DbContext.tbl_JournalAttachments.DeleteOnSubmit(vJournalAttachment)
			' When pSubmitChanges is False the delete is only queued, and True is still
			' returned; the caller must call SubmitChanges for the row to go.
			If pSubmitChanges = True Then
				m_DbContext.SubmitChanges()
				Return True
			Else
				Return True
			End If
		End Function

	End Class

	' Nested class to wrap operations that has to do with translation of enumeration values.
	Public NotInheritable Class m_Enum
		Public WithEvents EnumValueTranslations As TorriTixDataContext.EnumValueTranslations

		Public Sub New(ByVal DbContext As TorriTixDataContext)
			EnumValueTranslations = New TorriTixDataContext.EnumValueTranslations(DbContext)
		End Sub
	End Class

	Public NotInheritable Class EnumValueTranslations
		Private Context As TorriTixDataContext

		Public Sub New(ByVal DbContext As TorriTixDataContext)
			Context = DbContext
		End Sub

		Public Function GetTreatmentIntervals(LanguageCode As String) As IEnumerable(Of tbl_EnumValueTranslation)
			' DirectCast to Integer() only works while the enum's underlying type is Integer;
			' any other type throws InvalidCastException.
			Dim vIntervalValues As Integer() = DirectCast([Enum].GetValues(GetType(MedicineInterval)), Integer())

			' Like is the VB pattern operator, so wildcards such as * in LanguageCode match
			' several codes. Rows are matched on the enum value number alone, not on the enum
			' type. Unlike the type-based lookups there is no fallback to "no", so an unknown
			' language gives an empty sequence.
			Dim vTreatmentIntervals As IEnumerable(Of tbl_EnumValueTranslation) =
				(From x In DataCache.GetEnumTranslations
				 Order By x.col_ID
				 Where x.col_Languagecode Like LanguageCode AndAlso vIntervalValues.Contains(x.col_RefEnumValueID)
				 Select x).Distinct()

			Return vTreatmentIntervals
		End Function

		Public Function GetEnumTranslationsForRichTextTemplate(LanguageCode As String) As IEnumerable(Of tbl_EnumValueTranslation)
			Dim vTemplateValues As Integer() = DirectCast([Enum].GetValues(GetType(RichTextTemplate)), Integer())

			Dim vEnumTranslationsForRichTextTemplate As IEnumerable(Of tbl_EnumValueTranslation) =
				(From x In DataCache.GetEnumTranslations
				 Order By x.col_EnumText
				 Where x.col_Languagecode Like LanguageCode AndAlso vTemplateValues.Contains(x.col_RefEnumValueID)
				 Select x).Distinct()

			Return vEnumTranslationsForRichTextTemplate
		End Function


		' Get a collection of enum value translation strings - the list of string getting their translation
		' is based on the enumeration value/type passed as a parameter. We get all strings for a given enum type
		Public Function GetEnumTranslationsForTypeEnum(ByVal pEnumType As [Enum], Optional ByVal LanguageCode As String = "") As IEnumerable(Of tbl_EnumValueTranslation)
			Dim vLanguageCode As String = LanguageCode
			' In VB, Nothing compares equal to "", so both an omitted and a Nothing language
			' code fall back to the enterprise language.
			If vLanguageCode = "" Then vLanguageCode = Settings.Enterprise.LanguageCode
			' Only the short type name is used, so enums with the same name in different
			' namespaces match the same translations.
			Dim vEnumTypeName As String = pEnumType.GetType.Name

			Dim vGetEnumTranslationsForTypeEnum As IEnumerable(Of tbl_EnumValueTranslation) =
			 (From x In DataCache.GetEnumTranslations
				Order By x.col_EnumText
				Where x.col_Languagecode Like vLanguageCode And x.tbl_EnumValue.col_EnumType Like vEnumTypeName
			  Select x)

			' If we didnt find a translation for the current language then try get the no usable language translation
			If vGetEnumTranslationsForTypeEnum.Count = 0 AndAlso vLanguageCode <> "no" Then
				Return GetEnumTranslationsForTypeEnum(pEnumType, "no")
			Else
				Return vGetEnumTranslationsForTypeEnum.Distinct
			End If
		End Function

		' Get a collection of enum value translation strings - the list of string getting their translation
		' is based on the enumeration value/type name passed as a parameter
		Public Function GetEnumTranslationsForTypeEnum(ByVal pEnumType As String, Optional ByVal LanguageCode As String = "") As List(Of tbl_EnumValueTranslation)

			Dim vLanguageCode As String = LanguageCode
			If vLanguageCode = "" Then vLanguageCode = Settings.Enterprise.LanguageCode
			Dim vGetEnumTranslationsForTypeEnum As IEnumerable(Of tbl_EnumValueTranslation) =
				(From x In DataCache.GetEnumTranslations
				 Order By x.col_EnumText
				 Where x.col_Languagecode Like vLanguageCode And x.tbl_EnumValue.col_EnumType Like pEnumType
				 Select x)

			' If we didnt find a translation for the current language then try get the no usable language translation
			If vGetEnumTranslationsForTypeEnum.Count = 0 AndAlso vLanguageCode <> "no" Then
				' The same fallback applies: one retry with "no", then an empty list if that
				' also finds nothing.
				Return GetEnumTranslationsForTypeEnum(pEnumType, "no")
			Else
				Return vGetEnumTranslationsForTypeEnum.Distinct().ToList
			End If
		End Function


	End Class

	Partial Public NotInheritable Class Customer
		Private m_DbContext As TorriTixDataContext
		Public Sub New(ByVal pDbContext As TorriTixDataContext)
			m_DbContext = pDbContext
		End Sub
	End Class
End Class
