' Maps one row of dbo.tbl_AnimalSpecies for LINQ to SQL: four scalar columns, plus sixteen
' EntitySet collections holding the child rows that point back to this species by key. Property
' setters raise PropertyChanging before the field is written and PropertyChanged after it, and
' only when the value actually differs, which lets the DataContext track edits. Each EntitySet is
' built in the constructor with an attach/detach pair that sets or clears the child's
' back-reference, so both ends of a relation stay in step. On insert or update, OnValidate stamps
' the current user into col_UserID and then runs the base-class validation check.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Business.Rules
Imports pvStdLib.Engine

<Table(Name:="dbo.tbl_AnimalSpecies")>
Partial Public Class tbl_AnimalSpecy
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_pvRef As String
    Private _col_UserID As Integer?
    Private _col_RDate As DateTime?
    ''' <summary>
    ''' Each collection is created once in the constructor and never replaced. The property setters
    ''' copy content into it with Assign, so the attach/detach callbacks wired at construction stay
    ''' in force for the life of the entity.
    ''' </summary>
    Private _tbl_AnimalBreeds As EntitySet(Of tbl_AnimalBreed)
    Private _tbl_AnimalGenders As EntitySet(Of tbl_AnimalGender)
    Private _tbl_AnimalSpeciesTranslations As EntitySet(Of tbl_AnimalSpeciesTranslation)
    Private _tbl_CollectionJournals As EntitySet(Of tbl_CollectionJournal)
    Private _tbl_DietingWeightReductions As EntitySet(Of tbl_DietingWeightReduction)
    Private _tbl_LabAnalysisReferenceValues As EntitySet(Of tbl_LabAnalysisReferenceValue)
    Private _tbl_LabProfileAnimalSpecies As EntitySet(Of tbl_LabProfileAnimalSpecy)
    Private _tbl_MedicineDosages As EntitySet(Of tbl_MedicineDosage)
    Private _tbl_MedicineWithdrawalPeriods As EntitySet(Of tbl_MedicineWithdrawalPeriod)
    Private _tbl_RTFTemplateSpecies As EntitySet(Of tbl_RTFTemplateSpecy)
    Private _tbl_SampleNormalRanges As EntitySet(Of tbl_SampleNormalRange)
    Private _tbl_Animals As EntitySet(Of tbl_Animal)
    Private _tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)
    ''' <summary>
    ''' This is a second collection of tbl_PriceJournal rows. Its callbacks set the child's
    ''' tbl_AnimalSpecy1 reference rather than tbl_AnimalSpecy, so each of the two collections keeps
    ''' its own back-reference.
    ''' </summary>
    Private _tbl_PriceJournals1 As EntitySet(Of tbl_PriceJournal)
    Private _tbl_ReminderTypes As EntitySet(Of tbl_ReminderType)
    Private _tbl_Customers As EntitySet(Of tbl_Customer)

    ''' <summary>
    ''' A single shared instance with an empty property name is reused for every PropertyChanging
    ''' raise on every entity. No per-change allocation is needed, and listeners cannot tell which
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)


    ''' <summary>
    ''' Returns the mapped key. On a new entity not yet submitted, this is 0 until the insert runs
    ''' and AutoSync copies back the identity value the database generated.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public ReadOnly Property col_LocalizedSpecies As String
        Get
            ' The lookup is keyed by the numeric id, not by col_pvRef. Its result reflects
            ' whatever the Translations singleton currently holds, not this entity's
            ' tbl_AnimalSpeciesTranslations collection.
            Dim species As String = Translations.Instance.Species.GetValue(col_ID)

            ' Both Nothing and "" fall back to the localized "not available" resource. For
            ' example, an id with no entry in the species translations yields that resource text,
            ' never an empty string.
            If String.IsNullOrEmpty(species) Then species = Common.Resources.StringsRes.NotAvailable

            Return species
        End Get
    End Property


    ''' <summary>
    ''' LINQ to SQL looks for a private method with this exact name and signature and calls it for
    ''' each tracked entity during SubmitChanges. Renaming it or changing its parameter would
    ''' silently stop both the user stamp and the validation.
    ''' </summary>
    Private Sub OnValidate(action As ChangeAction)
        ' Delete passes through untouched: no user stamp and no validation check, so a row can be
        ' deleted even if its current values would fail validation.
        If (action = ChangeAction.Insert) Or (action = ChangeAction.Update) Then
            ' The stamp goes through the property setter, not the field. If the id differs, change
            ' events fire and the new value is included in the same submit. If the same user saves
            ' again, nothing is raised.
            col_UserID = Torritix.Security.User.UserId

            ' The stamp is written before the check, so validation sees the current user's id. An
            ' exception thrown here aborts SubmitChanges for the whole change set.
            ThrowExceptionOnValidationError()
        End If
    End Sub

    ''' <summary>
    ''' Every EntitySet must exist before the DataContext or any caller touches the association
    ''' properties, because the getters return the fields directly and the setters call Assign on
    ''' them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' The EntitySet calls the first delegate when an entity is added and the second when one
        ' is removed. These callbacks are how adding a breed here also sets that breed's
        ' tbl_AnimalSpecy reference.
        Me._tbl_AnimalBreeds = New EntitySet(Of tbl_AnimalBreed)(AddressOf Me.attach_tbl_AnimalBreeds, AddressOf Me.detach_tbl_AnimalBreeds)
        Me._tbl_AnimalGenders = New EntitySet(Of tbl_AnimalGender)(AddressOf Me.attach_tbl_AnimalGenders, AddressOf Me.detach_tbl_AnimalGenders)
        Me._tbl_AnimalSpeciesTranslations = New EntitySet(Of tbl_AnimalSpeciesTranslation)(AddressOf Me.attach_tbl_AnimalSpeciesTranslations, AddressOf Me.detach_tbl_AnimalSpeciesTranslations)
        Me._tbl_CollectionJournals = New EntitySet(Of tbl_CollectionJournal)(AddressOf Me.attach_tbl_CollectionJournals, AddressOf Me.detach_tbl_CollectionJournals)
        Me._tbl_DietingWeightReductions = New EntitySet(Of tbl_DietingWeightReduction)(AddressOf Me.attach_tbl_DietingWeightReductions, AddressOf Me.detach_tbl_DietingWeightReductions)
        Me._tbl_LabAnalysisReferenceValues = New EntitySet(Of tbl_LabAnalysisReferenceValue)(AddressOf Me.attach_tbl_LabAnalysisReferenceValues, AddressOf Me.detach_tbl_LabAnalysisReferenceValues)
        Me._tbl_LabProfileAnimalSpecies = New EntitySet(Of tbl_LabProfileAnimalSpecy)(AddressOf Me.attach_tbl_LabProfileAnimalSpecies, AddressOf Me.detach_tbl_LabProfileAnimalSpecies)
        Me._tbl_MedicineDosages = New EntitySet(Of tbl_MedicineDosage)(AddressOf Me.attach_tbl_MedicineDosages, AddressOf Me.detach_tbl_MedicineDosages)
        Me._tbl_MedicineWithdrawalPeriods = New EntitySet(Of tbl_MedicineWithdrawalPeriod)(AddressOf Me.attach_tbl_MedicineWithdrawalPeriods, AddressOf Me.detach_tbl_MedicineWithdrawalPeriods)
        Me._tbl_RTFTemplateSpecies = New EntitySet(Of tbl_RTFTemplateSpecy)(AddressOf Me.attach_tbl_RTFTemplateSpecies, AddressOf Me.detach_tbl_RTFTemplateSpecies)
        Me._tbl_SampleNormalRanges = New EntitySet(Of tbl_SampleNormalRange)(AddressOf Me.attach_tbl_SampleNormalRanges, AddressOf Me.detach_tbl_SampleNormalRanges)
        Me._tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals, AddressOf Me.detach_tbl_Animals)
        Me._tbl_PriceJournals = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals, AddressOf Me.detach_tbl_PriceJournals)
        ' Uses the ...1 callback pair, which targets tbl_AnimalSpecy1 on the price journal.
        ' Swapping these with the line above would cross the two relations.
        Me._tbl_PriceJournals1 = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals1, AddressOf Me.detach_tbl_PriceJournals1)
        Me._tbl_ReminderTypes = New EntitySet(Of tbl_ReminderType)(AddressOf Me.attach_tbl_ReminderTypes, AddressOf Me.detach_tbl_ReminderTypes)
        Me._tbl_Customers = New EntitySet(Of tbl_Customer)(AddressOf Me.attach_tbl_Customers, AddressOf Me.detach_tbl_Customers)
    End Sub

    ''' <summary>
    ''' The database assigns the identity value. AutoSync.OnInsert reads it back into _col_ID after
    ''' the INSERT, so any value set before submit is not what the row ends up with.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Change events fire only on a real change. Setting 5 when the field already holds 5
            ' raises nothing and leaves the entity unmodified in the change tracker.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_pvRef", DbType:="NVarChar(50)")>
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(value As String)
            ' The shared String.Equals handles Nothing on either side: Nothing to Nothing is no
            ' change, Nothing to "" is a change, and the comparison is ordinal and case-sensitive.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer?)
            ' Nullable Equals treats two Nothing values as equal. Going from 5 to Nothing, or from
            ' Nothing to 5, counts as a change and raises both events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As DateTime?
        Get
            Return Me._col_RDate
        End Get
        Set(value As DateTime?)
            ' Same nullable comparison as col_UserID. DateTime equality compares ticks, so a value
            ' differing only by milliseconds still counts as a change.
            If (Me._col_RDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Children are matched where their col_AnimalSpeciesID equals this row's col_ID. Other
    ''' associations below use col_SpeciesID, col_refID or col_MainSpeciesID as the child key, so
    ''' check OtherKey before writing a query against a given child table.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_AnimalBreed", Storage:="_tbl_AnimalBreeds", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_AnimalBreeds() As EntitySet(Of tbl_AnimalBreed)
        Get
            Return Me._tbl_AnimalBreeds
        End Get
        Set(value As EntitySet(Of tbl_AnimalBreed))
            ' Assign replaces the current contents with the given items instead of swapping the
            ' field. Removed items go through detach and new ones through attach, so
            ' back-references follow the change.
            Me._tbl_AnimalBreeds.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_AnimalGender", Storage:="_tbl_AnimalGenders", ThisKey:="col_ID", OtherKey:="col_SpeciesID")>
    Public Property tbl_AnimalGenders() As EntitySet(Of tbl_AnimalGender)
        Get
            Return Me._tbl_AnimalGenders
        End Get
        Set(value As EntitySet(Of tbl_AnimalGender))
            Me._tbl_AnimalGenders.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Translation rows link through their col_refID column. This collection is separate from the
    ''' Translations singleton lookup that col_LocalizedSpecies reads.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_AnimalSpeciesTranslation", Storage:="_tbl_AnimalSpeciesTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_AnimalSpeciesTranslations() As EntitySet(Of tbl_AnimalSpeciesTranslation)
        Get
            Return Me._tbl_AnimalSpeciesTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalSpeciesTranslation))
            Me._tbl_AnimalSpeciesTranslations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_CollectionJournal", Storage:="_tbl_CollectionJournals", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_CollectionJournals() As EntitySet(Of tbl_CollectionJournal)
        Get
            Return Me._tbl_CollectionJournals
        End Get
        Set(value As EntitySet(Of tbl_CollectionJournal))
            Me._tbl_CollectionJournals.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_DietingWeightReduction", Storage:="_tbl_DietingWeightReductions", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_DietingWeightReductions() As EntitySet(Of tbl_DietingWeightReduction)
        Get
            Return Me._tbl_DietingWeightReductions
        End Get
        Set(value As EntitySet(Of tbl_DietingWeightReduction))
            Me._tbl_DietingWeightReductions.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_LabAnalysisReferenceValue", Storage:="_tbl_LabAnalysisReferenceValues", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_LabAnalysisReferenceValues() As EntitySet(Of tbl_LabAnalysisReferenceValue)
        Get
            Return Me._tbl_LabAnalysisReferenceValues
        End Get
        Set(value As EntitySet(Of tbl_LabAnalysisReferenceValue))
            Me._tbl_LabAnalysisReferenceValues.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_LabProfileAnimalSpecy", Storage:="_tbl_LabProfileAnimalSpecies", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_LabProfileAnimalSpecies() As EntitySet(Of tbl_LabProfileAnimalSpecy)
        Get
            Return Me._tbl_LabProfileAnimalSpecies
        End Get
        Set(value As EntitySet(Of tbl_LabProfileAnimalSpecy))
            Me._tbl_LabProfileAnimalSpecies.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_MedicineDosage", Storage:="_tbl_MedicineDosages", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_MedicineDosages() As EntitySet(Of tbl_MedicineDosage)
        Get
            Return Me._tbl_MedicineDosages
        End Get
        Set(value As EntitySet(Of tbl_MedicineDosage))
            Me._tbl_MedicineDosages.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_MedicineWithdrawalPeriod", Storage:="_tbl_MedicineWithdrawalPeriods", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_MedicineWithdrawalPeriods() As EntitySet(Of tbl_MedicineWithdrawalPeriod)
        Get
            Return Me._tbl_MedicineWithdrawalPeriods
        End Get
        Set(value As EntitySet(Of tbl_MedicineWithdrawalPeriod))
            Me._tbl_MedicineWithdrawalPeriods.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_RTFTemplateSpecy", Storage:="_tbl_RTFTemplateSpecies", ThisKey:="col_ID", OtherKey:="col_SpeciesID")>
    Public Property tbl_RTFTemplateSpecies() As EntitySet(Of tbl_RTFTemplateSpecy)
        Get
            Return Me._tbl_RTFTemplateSpecies
        End Get
        Set(value As EntitySet(Of tbl_RTFTemplateSpecy))
            Me._tbl_RTFTemplateSpecies.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_SampleNormalRange", Storage:="_tbl_SampleNormalRanges", ThisKey:="col_ID", OtherKey:="col_SpeciesID")>
    Public Property tbl_SampleNormalRanges() As EntitySet(Of tbl_SampleNormalRange)
        Get
            Return Me._tbl_SampleNormalRanges
        End Get
        Set(value As EntitySet(Of tbl_SampleNormalRange))
            Me._tbl_SampleNormalRanges.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return Me._tbl_Animals
        End Get
        Set(value As EntitySet(Of tbl_Animal))
            Me._tbl_Animals.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_PriceJournals() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals
        End Get
        Set(value As EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same ThisKey and OtherKey as tbl_PriceJournals. The two collections differ only in
    ''' the association name and in which back-reference property their callbacks set.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_PriceJournal1", Storage:="_tbl_PriceJournals1", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_PriceJournals1() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals1
        End Get
        Set(value As EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_ReminderType", Storage:="_tbl_ReminderTypes", ThisKey:="col_ID", OtherKey:="col_AnimalSpeciesID")>
    Public Property tbl_ReminderTypes() As EntitySet(Of tbl_ReminderType)
        Get
            Return Me._tbl_ReminderTypes
        End Get
        Set(value As EntitySet(Of tbl_ReminderType))
            Me._tbl_ReminderTypes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Customers link through col_MainSpeciesID. The attach/detach pair still sets the customer's
    ''' tbl_AnimalSpecy property.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_Customer", Storage:="_tbl_Customers", ThisKey:="col_ID", OtherKey:="col_MainSpeciesID")>
    Public Property tbl_Customers() As EntitySet(Of tbl_Customer)
        Get
            Return Me._tbl_Customers
        End Get
        Set(value As EntitySet(Of tbl_Customer))
            Me._tbl_Customers.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' LINQ to SQL's change tracker subscribes to this event and snapshots an entity's original
    ''' values when it is first raised. It must therefore fire before any field is overwritten.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable, so a derived class can intercept change notification. Every setter and every
    ''' attach/detach callback routes through here rather than raising the event directly.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            ' The shared empty-name args are passed. Any listener relying on PropertyName will see
            ' an empty string, even though PropertyChanged reports the real name.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A fresh args object is built per call because, unlike the changing event, this one carries
    ''' the specific property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raising PropertyChanging on the parent first marks it as modified for the tracker before the
    ''' child's reference changes, even though no column of this row is altered.
    ''' </summary>
    Private Sub attach_tbl_AnimalBreeds(entity As tbl_AnimalBreed)
        Me.SendPropertyChanging()
        ' Setting the child's reference ties it to this species. When submitted, that reference
        ' determines the child row's species key column.
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_AnimalBreeds(entity As tbl_AnimalBreed)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_AnimalGenders(entity As tbl_AnimalGender)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_AnimalGenders(entity As tbl_AnimalGender)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_AnimalSpeciesTranslations(entity As tbl_AnimalSpeciesTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_AnimalSpeciesTranslations(entity As tbl_AnimalSpeciesTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournals(entity As tbl_CollectionJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_CollectionJournals(entity As tbl_CollectionJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_DietingWeightReductions(entity As tbl_DietingWeightReduction)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_DietingWeightReductions(entity As tbl_DietingWeightReduction)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_LabAnalysisReferenceValues(entity As tbl_LabAnalysisReferenceValue)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_LabAnalysisReferenceValues(entity As tbl_LabAnalysisReferenceValue)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_LabProfileAnimalSpecies(entity As tbl_LabProfileAnimalSpecy)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_LabProfileAnimalSpecies(entity As tbl_LabProfileAnimalSpecy)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_MedicineDosages(entity As tbl_MedicineDosage)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_MedicineDosages(entity As tbl_MedicineDosage)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_MedicineWithdrawalPeriods(entity As tbl_MedicineWithdrawalPeriod)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_MedicineWithdrawalPeriods(entity As tbl_MedicineWithdrawalPeriod)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_RTFTemplateSpecies(entity As tbl_RTFTemplateSpecy)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_RTFTemplateSpecies(entity As tbl_RTFTemplateSpecy)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_SampleNormalRanges(entity As tbl_SampleNormalRange)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_SampleNormalRanges(entity As tbl_SampleNormalRange)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_Animals(entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_Animals(entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    Private Sub attach_tbl_PriceJournals(entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_PriceJournals(entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    ''' <summary>
    ''' Mirrors the other callbacks, but for the second price-journal relation. It notifies this
    ''' entity first and then writes the child's alternate reference.
    ''' </summary>
    Private Sub attach_tbl_PriceJournals1(entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        ' Writes tbl_AnimalSpecy1, leaving the child's tbl_AnimalSpecy reference as it was, so one
        ' journal can point at different species through the two relations.
        entity.tbl_AnimalSpecy1 = Me
    End Sub

    Private Sub detach_tbl_PriceJournals1(entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy1 = Nothing
    End Sub

    Private Sub attach_tbl_ReminderTypes(entity As tbl_ReminderType)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_ReminderTypes(entity As tbl_ReminderType)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

    ''' <summary>
    ''' Adding a customer here makes this species that customer's main species through the
    ''' col_MainSpeciesID association.
    ''' </summary>
    Private Sub attach_tbl_Customers(entity As tbl_Customer)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Me
    End Sub

    Private Sub detach_tbl_Customers(entity As tbl_Customer)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSpecy = Nothing
    End Sub

End Class
