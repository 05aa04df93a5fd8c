Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_Country, keyed by col_Culturename, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_Country")>
Partial Public Class tbl_Country

    ''' <summary>
    ''' Fourteen child sets, each joined from col_Culturename to the child's col_LanguageCode.
    ''' Thirteen hold translation rows and one holds users. For a country whose col_Culturename is
    ''' X, each set lists the rows whose col_LanguageCode is X.
    ''' </summary>
    Private _tbl_AnimalColorTranslations As EntitySet(Of tbl_AnimalColorTranslation)
    Private _tbl_AnimalInactiveTranslations As EntitySet(Of tbl_AnimalInactiveTranslation)
    Private _tbl_AnimalSexTranslations As EntitySet(Of tbl_AnimalSexTranslation)
    Private _tbl_JournalStatusTranslations As EntitySet(Of tbl_JournalStatusTranslation)
    Private _tbl_MetricSystemUnitTranslations As EntitySet(Of tbl_MetricSystemUnitTranslation)
    Private _tbl_ContactTypeTranslations As EntitySet(Of tbl_ContactTypeTranslation)
    ''' <summary>
    ''' The only set here that does not hold translations: users linked by their col_LanguageCode.
    ''' </summary>
    Private _tbl_Users As EntitySet(Of tbl_User)
    Private _tbl_MetricSystemDerivedUnitTranslations As EntitySet(Of tbl_MetricSystemDerivedUnitTranslation)
    Private _tbl_AnimalBreedTranslations As EntitySet(Of tbl_AnimalBreedTranslation)
    Private _tbl_CustomerTypeTranslations As EntitySet(Of tbl_CustomerTypeTranslation)
    Private _tbl_UnitTranslations As EntitySet(Of tbl_UnitTranslation)
    Private _tbl_AnimalStatusTranslations As EntitySet(Of tbl_AnimalStatusTranslation)
    Private _tbl_GroupJournalHelpTranslations As EntitySet(Of tbl_GroupJournalHelpTranslation)
    Private _tbl_AnimalSpeciesTranslations As EntitySet(Of tbl_AnimalSpeciesTranslation)

    ''' <summary>
    ''' Creates every set once, with callbacks that set an added row's tbl_Country to this country
    ''' and clear it on removal. The getters below return the fields with no Nothing check, so they
    ''' depend on this constructor.
    ''' </summary>
    Public Sub New()
        ' Every line passes the same pair of callbacks. Without them, adding a row to a set would
        ' leave its tbl_Country unchanged.
        _tbl_AnimalColorTranslations = New EntitySet(Of tbl_AnimalColorTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_AnimalInactiveTranslations = New EntitySet(Of tbl_AnimalInactiveTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_AnimalSexTranslations = New EntitySet(Of tbl_AnimalSexTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_JournalStatusTranslations = New EntitySet(Of tbl_JournalStatusTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_MetricSystemUnitTranslations = New EntitySet(Of tbl_MetricSystemUnitTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_ContactTypeTranslations = New EntitySet(Of tbl_ContactTypeTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_Users = New EntitySet(Of tbl_User)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_MetricSystemDerivedUnitTranslations = New EntitySet(Of tbl_MetricSystemDerivedUnitTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_AnimalBreedTranslations = New EntitySet(Of tbl_AnimalBreedTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_CustomerTypeTranslations = New EntitySet(Of tbl_CustomerTypeTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_UnitTranslations = New EntitySet(Of tbl_UnitTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_AnimalStatusTranslations = New EntitySet(Of tbl_AnimalStatusTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_GroupJournalHelpTranslations = New EntitySet(Of tbl_GroupJournalHelpTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
        _tbl_AnimalSpeciesTranslations = New EntitySet(Of tbl_AnimalSpeciesTranslation)(Sub(e) e.tbl_Country = Me, Sub(e) e.tbl_Country = Nothing)
    End Sub

    ''' <summary>
    ''' Natural key of at most five characters, not generated by the database, so it must be set
    ''' before the insert. The class does not inherit EntityBase and has no GetID.
    ''' </summary>
    <Column(DbType:="NVarChar(5) NOT NULL", IsPrimaryKey:=True, CanBeNull:=False)>
    Public Property col_Culturename As String

    ''' <summary>
    ''' The two columns below are plain, nullable display values; no association here joins on them.
    ''' </summary>
    <Column(DbType:="NVarChar(100)")>
    Public Property col_Country As String

    <Column(DbType:="NVarChar(100)")>
    Public Property col_CountryCode As String

    ''' <summary>
    ''' Animal colour translations for this culture name. A row added here gets this country as its
    ''' tbl_Country.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalColorTranslation", Storage:="_tbl_AnimalColorTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_AnimalColorTranslations As EntitySet(Of tbl_AnimalColorTranslation)
        Get
            Return _tbl_AnimalColorTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalColorTranslation))
            ' Assign replaces the contents of the existing set, so the field and the constructor's
            ' callbacks stay in place.
            _tbl_AnimalColorTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_AnimalInactiveTranslation rows, matched on the same column pair as every other set in
    ''' this class.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalInactiveTranslation", Storage:="_tbl_AnimalInactiveTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_AnimalInactiveTranslations As EntitySet(Of tbl_AnimalInactiveTranslation)
        Get
            Return _tbl_AnimalInactiveTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalInactiveTranslation))
            _tbl_AnimalInactiveTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_AnimalSexTranslation rows. The setter below swaps only the contents, as in the other
    ''' sets.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalSexTranslation", Storage:="_tbl_AnimalSexTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_AnimalSexTranslations As EntitySet(Of tbl_AnimalSexTranslation)
        Get
            Return _tbl_AnimalSexTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalSexTranslation))
            _tbl_AnimalSexTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_JournalStatusTranslation rows whose col_LanguageCode equals this country's
    ''' col_Culturename.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_JournalStatusTranslation", Storage:="_tbl_JournalStatusTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_JournalStatusTranslations As EntitySet(Of tbl_JournalStatusTranslation)
        Get
            Return _tbl_JournalStatusTranslations
        End Get
        Set(value As EntitySet(Of tbl_JournalStatusTranslation))
            _tbl_JournalStatusTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_MetricSystemUnitTranslation rows, kept apart from the derived-unit translations further
    ''' down.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_MetricSystemUnitTranslation", Storage:="_tbl_MetricSystemUnitTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_MetricSystemUnitTranslations As EntitySet(Of tbl_MetricSystemUnitTranslation)
        Get
            Return _tbl_MetricSystemUnitTranslations
        End Get
        Set(value As EntitySet(Of tbl_MetricSystemUnitTranslation))
            _tbl_MetricSystemUnitTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_ContactTypeTranslation rows for this culture name. Removing one clears its tbl_Country
    ''' through the second callback.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_ContactTypeTranslation", Storage:="_tbl_ContactTypeTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_ContactTypeTranslations As EntitySet(Of tbl_ContactTypeTranslation)
        Get
            Return _tbl_ContactTypeTranslations
        End Get
        Set(value As EntitySet(Of tbl_ContactTypeTranslation))
            _tbl_ContactTypeTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Users whose col_LanguageCode matches. Adding a user here sets its tbl_Country to this
    ''' country, and removing one sets it to Nothing.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_User", Storage:="_tbl_Users", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_Users As EntitySet(Of tbl_User)
        Get
            Return _tbl_Users
        End Get
        Set(value As EntitySet(Of tbl_User))
            ' Replacing the users keeps the same set object, so the constructor's callbacks still
            ' apply to later adds and removes.
            _tbl_Users.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_MetricSystemDerivedUnitTranslation rows, a set separate from
    ''' tbl_MetricSystemUnitTranslations above.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_MetricSystemDerivedUnitTranslation", Storage:="_tbl_MetricSystemDerivedUnitTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_MetricSystemDerivedUnitTranslations As EntitySet(Of tbl_MetricSystemDerivedUnitTranslation)
        Get
            Return _tbl_MetricSystemDerivedUnitTranslations
        End Get
        Set(value As EntitySet(Of tbl_MetricSystemDerivedUnitTranslation))
            _tbl_MetricSystemDerivedUnitTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_AnimalBreedTranslation rows, joined like the rest from col_Culturename to
    ''' col_LanguageCode.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalBreedTranslation", Storage:="_tbl_AnimalBreedTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_AnimalBreedTranslations As EntitySet(Of tbl_AnimalBreedTranslation)
        Get
            Return _tbl_AnimalBreedTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalBreedTranslation))
            _tbl_AnimalBreedTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_CustomerTypeTranslation rows for this culture name.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_CustomerTypeTranslation", Storage:="_tbl_CustomerTypeTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_CustomerTypeTranslations As EntitySet(Of tbl_CustomerTypeTranslation)
        Get
            Return _tbl_CustomerTypeTranslations
        End Get
        Set(value As EntitySet(Of tbl_CustomerTypeTranslation))
            _tbl_CustomerTypeTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_UnitTranslation rows. This is a third unit-related set, beside the two metric-system
    ''' sets.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_UnitTranslation", Storage:="_tbl_UnitTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_UnitTranslations As EntitySet(Of tbl_UnitTranslation)
        Get
            Return _tbl_UnitTranslations
        End Get
        Set(value As EntitySet(Of tbl_UnitTranslation))
            _tbl_UnitTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_AnimalStatusTranslation rows; their tbl_Country is set or cleared as they enter or leave
    ''' the set.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalStatusTranslation", Storage:="_tbl_AnimalStatusTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_AnimalStatusTranslations As EntitySet(Of tbl_AnimalStatusTranslation)
        Get
            Return _tbl_AnimalStatusTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalStatusTranslation))
            _tbl_AnimalStatusTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_GroupJournalHelpTranslation rows for this culture name.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_GroupJournalHelpTranslation", Storage:="_tbl_GroupJournalHelpTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_GroupJournalHelpTranslations As EntitySet(Of tbl_GroupJournalHelpTranslation)
        Get
            Return _tbl_GroupJournalHelpTranslations
        End Get
        Set(value As EntitySet(Of tbl_GroupJournalHelpTranslation))
            _tbl_GroupJournalHelpTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The last set. Like the others, its getter returns the constructor's set and its setter
    ''' replaces only the contents.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalSpeciesTranslation", Storage:="_tbl_AnimalSpeciesTranslations", ThisKey:="col_Culturename", OtherKey:="col_LanguageCode")>
    Public Property tbl_AnimalSpeciesTranslations As EntitySet(Of tbl_AnimalSpeciesTranslation)
        Get
            Return _tbl_AnimalSpeciesTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalSpeciesTranslation))
            _tbl_AnimalSpeciesTranslations.Assign(value)
        End Set
    End Property
End Class
