' Loads the lookup tables' translated names from the database once and serves them as sorted lists
' per table and language. The shared instance is created on first access, and its constructor runs
' LoadTranslations. LoadTranslations projects every source table into LangItem rows and passes
' them to AddToMap or AddToList. AddToMap splits the rows by language into m_Translations, and
' AddToList keeps one list per table in m_Lists. The public properties then read from those two
' caches through GetData or GetList.
Imports Torritix.AppConfig

Public Class Translations
  ''' <summary>
  ''' Common row shape for every source table, so AddToMap and AddToList can treat breeds, colors,
  ''' enums and the rest alike.
  ''' </summary>
  Private Class LangItem
    Public Property ID As Integer
    Public Property Lang As String
    Public Property Name As String
  End Class

  ''' <summary>
  ''' The single shared instance, built on the first read of Instance.
  ''' </summary>
  Private Shared m_Instance As Translations
  ''' <summary>
  ''' One list per pair of lowercased language code and table. AddToMap fills it, and GetData adds
  ''' an empty list for each pair it cannot find.
  ''' </summary>
  Private m_Translations As New Dictionary(Of Tuple(Of String, TranslationTable), TranslationListMap)
  ''' <summary>
  ''' Lists that do not depend on language, filled by AddToList and read through GetList.
  ''' </summary>
  Private m_Lists As New Dictionary(Of TranslationTable, TranslationListMap)
  ''' <summary>
  ''' Shared fallback that GetList returns when a table has no entry in m_Lists.
  ''' </summary>
  Private m_EmptyList As New TranslationListMap(TranslationTable.None, False)

  Public Shared ReadOnly Property Instance As Translations
    Get
      ' Built lazily, so the database is read only when Instance is first used.
      If (m_Instance Is Nothing)
        m_Instance = New Translations
      End If
      Return m_Instance
    End Get
  End Property

  Private Sub New()
    LoadTranslations()
  End Sub

  ''' <summary>
  ''' Reads every table in full into memory, so later lookups do not touch the database.
  ''' </summary>
  Private Sub LoadTranslations()
    Using db As TorriTixDataContext = ContextFactory.GetDatabaseContext("LoadTranslations")
      ' The rows are only read and copied, so change tracking is turned off.
      db.ObjectTrackingEnabled = False

      Dim AnimalBreedTranslations = (From e In db.tbl_AnimalBreedTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_Breed}).ToList
      Dim AnimalColorTranslations = (From e In db.tbl_AnimalColorTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_Color}).ToList
      Dim AnimalSexTranslations = (From e In db.tbl_AnimalSexTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_Sex}).ToList
      Dim AnimalSpeciesTranslations = (From e In db.tbl_AnimalSpeciesTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_Species}).ToList
      Dim CustomerTypesTranslations = (From e In db.tbl_CustomerTypeTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_CustomerType}).ToList
      Dim ContactTypesTranslations = (From e In db.tbl_ContactTypeTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_ContactType}).ToList
      Dim AnimalInactiveDueToTranslations = (From e In db.tbl_AnimalInactiveTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_InactivatedText}).ToList

      ' Insurance company names come from the customer row that has the same ID. Language is left
      ' empty because these rows go to AddToList, which ignores language.
      Dim InsuranceCompanyTranslations = (From e In db.tbl_InsuranceCompanies
                                          Join u In db.tbl_Customers On e.col_ID Equals u.col_ID
                                          Select New LangItem With {
          .ID = e.col_ID,
          .Lang = "",
          .Name = u.col_Customer}).ToList

      ' Contact log types are the enum value translations whose enum type is "ContactTypeForLog".
      ' The same rows also appear in the unfiltered Enums list below.
      Dim ContactLogTypesTranslations = (From e In db.tbl_EnumValueTranslations
                                         Join ev In db.tbl_EnumValues On e.col_RefEnumValueID Equals ev.col_ID
                                         Where ev.col_EnumType = "ContactTypeForLog"
                                         Select New LangItem With {.ID = e.col_RefEnumValueID, .Lang = e.col_Languagecode, .Name = e.col_EnumText}).ToList

      ' Every enum value translation, of all enum types, keyed by its enum value ID.
      Dim EnumsTranslations2 = (From e In db.tbl_EnumValueTranslations Select New LangItem With {.ID = e.col_RefEnumValueID, .Lang = e.col_Languagecode, .Name = e.col_EnumText}).ToList

      Dim AnimalStatusTranslations = (From e In db.tbl_AnimalStatusTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_Status}).ToList

      Dim JournalStatusTranslations = (From e In db.tbl_JournalStatusTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_Status}).ToList

      Dim JournalAttachmentTypesTranslations = (From e In db.tbl_JournalAttachmentTypeTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_Name}).ToList

      Dim UserTypesTranslations = (From e In db.tbl_UserTypeTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_UserType}).ToList
      Dim UserTitleTranslations = (From e In db.tbl_UserTitleTranslations Select New LangItem With {.ID = e.col_refID, .Lang = e.col_LanguageCode, .Name = e.col_Title}).ToList

      AddToMap(TranslationTable.Breed, AnimalBreedTranslations)
      AddToMap(TranslationTable.Color, AnimalColorTranslations)
      AddToMap(TranslationTable.Gender, AnimalSexTranslations)
      AddToMap(TranslationTable.Species, AnimalSpeciesTranslations)
      AddToMap(TranslationTable.CustomerTypes, CustomerTypesTranslations)
      AddToMap(TranslationTable.ContactTypes, ContactTypesTranslations)
      AddToMap(TranslationTable.AnimalInactveDueTo, AnimalInactiveDueToTranslations)
      AddToMap(TranslationTable.Enums, EnumsTranslations2)
      AddToMap(TranslationTable.ContactLogType, ContactLogTypesTranslations)
      AddToMap(TranslationTable.AnimalStatus, AnimalStatusTranslations)
      AddToMap(TranslationTable.JournalStatus, JournalStatusTranslations)
      AddToMap(TranslationTable.JournalAttachmentTypes, JournalAttachmentTypesTranslations)
      AddToMap(TranslationTable.UserTypes, UserTypesTranslations)
      AddToMap(TranslationTable.UserTitle, UserTitleTranslations)

      AddToList(TranslationTable.Companies, InsuranceCompanyTranslations)
    End Using
  End Sub

  Private Sub AddToMap(pTable As TranslationTable, pData As List(Of LangItem))
    ' Groups rows by lowercased language code. For example, rows tagged "EN", "en" and "sv" give
    ' two groups, "en" and "sv".
    Dim languageList = (From e In pData Group By lang = e.Lang.ToLower Into items = Group Select Name = lang, List = items)
    For Each lng In languageList

      Dim map As Tuple(Of String, TranslationTable) = Tuple.Create(lng.Name, pTable)
      ' Within one language the items are ordered by name, so a list for "en" holding "Tabby" and
      ' "Black" returns "Black" first.
      Dim dataList = (From e In pData Where e.Lang.ToLower = lng.Name Order By e.Name Select New TranslationItem With {.ID = e.ID, .Name = e.Name})
      Dim newList As TranslationListMap = New TranslationListMap(pTable, True)
      newList.AddRange(dataList)
      ' Assigning through Item replaces any list already stored under the same language and table.
      m_Translations.Item(map) = newList
    Next
  End Sub

  ''' <summary>
  ''' Returns the cached list for the table in the given language, or in the enterprise language
  ''' when none is given.
  ''' </summary>
  Friend Function GetData(pTable As TranslationTable, Optional language As String = Nothing) As ITranslationList
    Dim lang As String = If(language, Settings.Enterprise.LanguageCode)
    Dim key As Tuple(Of String, TranslationTable) = Tuple.Create(lang, pTable)
    ' The language is used as given, while AddToMap stored its keys in lowercase. A caller must
    ' pass e.g. "en", not "EN", to reach the loaded rows.
    If (m_Translations.ContainsKey(key)) Then
      Return m_Translations(key)
    Else
      ' If no translation is found create the list so that next time translations will be served from cache
      Dim lst As New TranslationListMap(pTable, True)
      m_Translations(key) = lst
      Return lst
    End If
  End Function

  ''' <summary>
  ''' Builds one list for the table from all rows, ordered by name, whatever their language.
  ''' </summary>
  Private Sub AddToList(pTable As TranslationTable, pData As List(Of LangItem))
    Dim list As New TranslationListMap(pTable, False)
    Dim dataList = (From e In pData Order By e.Name Select New TranslationItem With {.ID = e.ID, .Name = e.Name})

    list.AddRange(dataList)

    m_Lists(pTable) = list
  End Sub

  Private Function GetList(pTable As TranslationTable) As ITranslationList
    ' Tables never passed to AddToList return the shared empty list instead of Nothing.
    If (m_Lists.ContainsKey(pTable)) Then Return m_Lists.Item(pTable)
    Return m_EmptyList
  End Function

  ''' <summary>
  ''' Resolves the list the same way GetData does and leaves the ID lookup, including a null ID, to
  ''' that list's GetTranslatedValue.
  ''' </summary>
  Friend Function GetTranslation(pTable As TranslationTable, pID As Integer?, pLanguage As String) As String
    Dim data As TranslationListMap = GetData(pTable, pLanguage)
    Return data.GetTranslatedValue(pID)
  End Function

  ''' <summary>
  ''' Each of these properties reads the enterprise language code on every call, so the list
  ''' returned follows the current setting.
  ''' </summary>
  Public ReadOnly Property Breeds() As ITranslationList
    Get
      Return GetData(TranslationTable.Breed)
    End Get
  End Property

  Public ReadOnly Property Colors() As ITranslationList
    Get
      Return GetData(TranslationTable.Color)
    End Get
  End Property

  Public ReadOnly Property Genders() As ITranslationList
    Get
      Return GetData(TranslationTable.Gender)
    End Get
  End Property

  ''' <summary>
  ''' Always uses the "en" list, whatever the enterprise language is.
  ''' </summary>
  Public ReadOnly Property GendersDefault() As ITranslationList
    Get
      Return GetData(TranslationTable.Gender, "en")
    End Get
  End Property

  Public ReadOnly Property Species() As ITranslationList
    Get
      Return GetData(TranslationTable.Species)
    End Get
  End Property

  Public ReadOnly Property CustomerTypes() As ITranslationList
    Get
      Return GetData(TranslationTable.CustomerTypes)
    End Get
  End Property

  Public ReadOnly Property ContactTypes() As ITranslationList
    Get
      Return GetData(TranslationTable.ContactTypes)
    End Get
  End Property

  Public ReadOnly Property ContactLogTypes() As ITranslationList
    Get
      Return GetData(TranslationTable.ContactLogType)
    End Get
  End Property

  Public ReadOnly Property AnimalInactiveDueTo() As ITranslationList
    Get
      Return GetData(TranslationTable.AnimalInactveDueTo)
    End Get
  End Property
  Public ReadOnly Property Enums() As ITranslationList
    Get
      Return GetData(TranslationTable.Enums)
    End Get
  End Property
  Public ReadOnly Property AnimalStatus() As ITranslationList
    Get
      Return GetData(TranslationTable.AnimalStatus)
    End Get
  End Property
  Public ReadOnly Property JournalStatus() As ITranslationList
    Get
      Return GetData(TranslationTable.JournalStatus)
    End Get
  End Property
  ''' <summary>
  ''' The only property served from m_Lists, so it returns the same list for every language.
  ''' </summary>
  Public ReadOnly Property Companies As ITranslationList
    Get
      Return GetList(TranslationTable.Companies)
    End Get
  End Property

  Public ReadOnly Property JournalAttachmentTypes As ITranslationList
    Get
      Return GetData(TranslationTable.JournalAttachmentTypes)
    End Get
  End Property

  Public ReadOnly Property UserTypes As ITranslationList
    Get
      Return GetData(TranslationTable.UserTypes)
    End Get
  End Property

  Public ReadOnly Property UserTitles As ITranslationList
    Get
      Return GetData(TranslationTable.UserTitle)
    End Get
  End Property
End Class
