' Reads contact types as detached, read-only snapshots. Each method uses a short-lived context
' with tracking off and loads each type's translations in the same query. One method keeps only
' types that have a translation in the enterprise language and are flagged to show by default. The
' other returns every type.
Imports System.Data.Linq
Imports Torritix.AppConfig

Public Class ContactTypeRepository

	Public Shared Function GetDefaultContactTypes() As List(Of tbl_ContactType)
		Dim contactTypes As List(Of tbl_ContactType)
		Dim dops As System.Data.Linq.DataLoadOptions = New DataLoadOptions
		Using mDBX As TorriTixDataContext = New TorriTixDataContext()
			mDBX.ObjectTrackingEnabled = False
			dops.LoadWith(Of tbl_ContactType)(Function(n) n.tbl_ContactTypeTranslations)
			mDBX.LoadOptions = dops

			' Types are reached through their translations, so a type with no translation in the
			' configured language is left out.
			contactTypes = (From c In mDBX.tbl_ContactTypeTranslations
						   Where c.col_LanguageCode = Settings.Enterprise.LanguageCode
						   Select c.tbl_ContactType).
						   Where(Function(t) t.col_ShowByDef.HasValue AndAlso t.col_ShowByDef = True).ToList
		End Using
		Return contactTypes
	End Function

	Public Shared Function GetContactTypes() As List(Of tbl_ContactType)
		Dim contactTypes As List(Of tbl_ContactType)
		Dim dops As System.Data.Linq.DataLoadOptions = New DataLoadOptions
		Using mDBX As TorriTixDataContext = New TorriTixDataContext()
			mDBX.ObjectTrackingEnabled = False
			dops.LoadWith(Of tbl_ContactType)(Function(n) n.tbl_ContactTypeTranslations)
			mDBX.LoadOptions = dops

			contactTypes = mDBX.tbl_ContactTypes.ToList
		End Using
		Return contactTypes
	End Function

End Class
