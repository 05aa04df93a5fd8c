' Maps one row of dbo.tbl_Hospitalise through LINQ to SQL, tying a journal to a box over a start
' date and an optional end date, with a comment, a stamping user and an optional survey template.
' Column setters raise change events so the DataContext can track edits. Association setters and
' the attach/detach callbacks keep both ends of each parent and child link in step with the
' foreign key fields. Read-only display properties walk the loaded journal, animal, customer and
' box graph to build text. Before an insert or update, OnValidate stamps the current user, runs
' Validate and then checks the recorded errors.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll
Imports Torritix.Security
Imports System.ComponentModel
Imports Torritix.BusinessRules
Imports Torritix.EntityDuplication
Imports Torritix.Common
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Hospitalise")>
Public Class tbl_Hospitalise
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name, reused by every SendPropertyChanging
    ''' call so no new args object is made per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The _col_ fields are the Storage targets named in the ColumnAttribute mappings, so LINQ to
    ''' SQL fills them directly when loading a row, bypassing the setters and their change events.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_JournalID As Integer

    Private _col_StartDate As Date

    Private _col_Comment As String

    Private _col_HospitaliseBoxID As Integer

    Private _col_EndDate As Nullable(Of Date)

    Private _col_UserID As Nullable(Of Integer)

    Private _col_SurveyTemplateID As Nullable(Of Integer)

    ''' <summary>
    ''' Child collections and parent references are held in EntitySet/EntityRef wrappers so LINQ to
    ''' SQL can defer loading and track assignment; the constructor sets them up.
    ''' </summary>
    Private _tbl_HospitaliseDailyNotes As EntitySet(Of tbl_HospitaliseDailyNote)

    Private _tbl_HospitaliseObservations As EntitySet(Of tbl_HospitaliseObservation)

    Private _tbl_HospitaliseTreatmentPlans As EntitySet(Of tbl_HospitaliseTreatmentPlan)

    Private _tbl_HospitaliseMedicinePlans As EntitySet(Of tbl_HospitaliseMedicinePlan)

    Private _tbl_HospitaliseBox As EntityRef(Of tbl_HospitaliseBox)

    Private _tbl_SurveyTemplate As EntityRef(Of tbl_SurveyTemplate)

    Private _tbl_Journal As EntityRef(Of tbl_Journal)

#Region " Primitive Properties "

    ''' <summary>
    ''' Animal name for lookuped Journal
    ''' 0995
    ''' </summary>
    Public ReadOnly Property col_AnimalName As String
        Get
            ' Like most display properties below, this walks tbl_Journal and tbl_Animal without
            ' null checks, so it needs the journal and its animal to be loaded or loadable.
            Return Me.tbl_Journal.tbl_Animal.col_Name
        End Get
    End Property

    Public ReadOnly Property col_AnimalSpecieTranslation As String
        Get
            If Me.tbl_Journal.tbl_Animal.col_AnimalSpeciesID.HasValue Then
                ' The translation lookup is only attempted when a species ID exists; otherwise an
                ' empty string is returned.
                Return Translations.Instance.Species.GetValue(Me.tbl_Journal.tbl_Animal.col_AnimalSpeciesID)
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_AnimalSexTranslation As String
        Get
            If Me.tbl_Journal.tbl_Animal.tbl_AnimalSex IsNot Nothing Then
                If Me.tbl_Journal.tbl_Animal.tbl_AnimalSpecy IsNot Nothing Then
                    ' The sex entity is indexed by the species ID when a species is loaded, and by
                    ' 0 when it is not; with no sex entity at all the result is empty.
                    Return Me.tbl_Journal.tbl_Animal.tbl_AnimalSex(Me.tbl_Journal.tbl_Animal.tbl_AnimalSpecy.col_ID)
                Else
                    Return Me.tbl_Journal.tbl_Animal.tbl_AnimalSex(0)
                End If
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_AnimalSpeciesID As Integer
        Get
            ' An animal with no species gives 0 rather than Nothing, so callers always get an
            ' Integer.
            Return Me.tbl_Journal.tbl_Animal.col_AnimalSpeciesID.GetValueOrDefault(0)
        End Get
    End Property

    Public ReadOnly Property col_AnimalBreedTranslation As String
        Get
            If Me.tbl_Journal.tbl_Animal.col_AnimalBreedID.HasValue Then
                Return Translations.Instance.Breeds.GetValue(Me.tbl_Journal.tbl_Animal.col_AnimalBreedID)
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_CustomerName As String
        Get
            Return Me.tbl_Journal.tbl_Animal.tbl_Customer.col_Customer
        End Get
    End Property

    Public ReadOnly Property col_StableAndBox As String
        Get
            ' Gives "stable-box", e.g. stable "North" and box "3" yield "North-3"; with no box the
            ' result is empty, though a loaded box still needs its stable.
            If Me.tbl_HospitaliseBox IsNot Nothing Then Return Me.tbl_HospitaliseBox.tbl_HospitaliseStable.col_StableName & "-" & Me.tbl_HospitaliseBox.col_BoxName
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_BoxName As String
        Get
            If Me.tbl_HospitaliseBox IsNot Nothing Then Return Me.tbl_HospitaliseBox.col_BoxName
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_StableName As String
        Get
            If Me.tbl_HospitaliseBox IsNot Nothing Then Return Me.tbl_HospitaliseBox.tbl_HospitaliseStable.col_StableName
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_Clinic As String
        Get
            If Me.tbl_HospitaliseBox IsNot Nothing Then
                ' The stored clinic name is passed through CryptHelper.fPviDecrypt before it is
                ' shown.
                Return CryptHelper.fPviDecrypt(Me.tbl_HospitaliseBox.tbl_HospitaliseStable.tbl_Clinic.col_Name)
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_AnimalWeight As String
        Get
            If Me.tbl_Journal.tbl_AnimalWeights IsNot Nothing Then
                Dim weight As String = ""
                ' Picks the most recent weight by col_RDate; an empty list gives Nothing and thus
                ' an empty string.
                Dim item As tbl_AnimalWeight = Me.tbl_Journal.tbl_AnimalWeights.OrderByDescending(Function(w) w.col_RDate).FirstOrDefault
                If item IsNot Nothing Then
                    ' The "0.##" format drops trailing zeros and keeps at most two decimals, e.g.
                    ' 12 gives "12", 12.5 gives "12.5" and 12.346 gives "12.35".
                    weight = item.col_Weight.ToString("0.##")
                End If

                Return weight
            End If

            Return ""
        End Get
    End Property

    Public ReadOnly Property col_Diagnose As String
        Get
            ' Takes the first diagnosis in the set's enumeration order, e.g. code "A1" and text
            ' "X" give "A1, X"; no diagnosis gives an empty string.
            Dim item As tbl_JournalDiagnosi = Me.tbl_Journal.tbl_JournalDiagnosis.FirstOrDefault
            If item IsNot Nothing Then
                Return item.col_Code & ", " & item.col_SkilledDiagnosis
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_JournalNumber As String
        Get
            Return Me.tbl_Journal.JournalNumber
        End Get
    End Property

    Public ReadOnly Property col_AnimalSexAgeAndWeight As String
        Get
            ' The first separator has no space after it, so sex "S", age "A" and weight "12.5"
            ' give "S,A, 12.5"; each part may be empty or "n/a".
            Return col_AnimalSexTranslation & "," & col_AnimalAge & ", " & col_AnimalWeight
        End Get
    End Property

    Public ReadOnly Property col_AnimalAge As String
        Get

            ' AgeString is used only when day, month and year of birth all have values; if any one
            ' is missing the age shows as "n/a".
            If Me.tbl_Journal.tbl_Animal.col_BirthDay.HasValue AndAlso Me.tbl_Journal.tbl_Animal.col_BirthMonth.HasValue AndAlso Me.tbl_Journal.tbl_Animal.col_BirthYear.HasValue Then
                Return Me.tbl_Journal.tbl_Animal.AgeString
            Else
                Return "n/a"
            End If

        End Get
    End Property

    Public ReadOnly Property col_JournalDateAndResponsibleUser As String
        Get
            ' A journal without a date shows the fallback 1/1/2000 in the current culture's short
            ' date format; the responsible user must be loaded.
            Return Me.tbl_Journal.col_Date.GetValueOrDefault(#1/1/2000#).ToString("d") & ", " & Me.tbl_Journal.tbl_User.col_UserName
        End Get
    End Property

    ''' <summary>
    ''' Box komentár
    ''' </summary>
    Public ReadOnly Property col_BoxComment As String
        Get
            If Me.tbl_HospitaliseBox IsNot Nothing Then Return Me.tbl_HospitaliseBox.col_Comment
            Return ""
        End Get
    End Property

    Public ReadOnly Property col_JournalNoAndAnimalName As String
        Get
            Return col_JournalNumber & " " & col_AnimalName
        End Get
    End Property

    Public ReadOnly Property col_OwnerPhone As String
        Get
            If Me.tbl_Journal.tbl_Animal.tbl_Customer.tbl_ContactCustomers IsNot Nothing Then
                ' Returns the first contact whose type maps to DevTypes.ContactType.Phone;
                ' customers without such a contact get an empty string.
                Dim contact As tbl_ContactCustomer = Me.tbl_Journal.tbl_Animal.tbl_Customer.tbl_ContactCustomers.FirstOrDefault(Function(a) a.tbl_ContactType.col_ContactTypeEnumID = DevTypes.ContactType.Phone)
                If contact IsNot Nothing Then
                    Return contact.col_ContactValue
                End If
            End If
            Return ""
        End Get
    End Property

#End Region

#Region " Delete Rules "

    'End Delete Rules

#Region " Validate - Insert a Custom Validation "

    ''' <summary>
    ''' Insert a Custom Validation
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate

        ' Errors are cleared first so a record that was fixed since its last check does not keep
        ' stale messages.
        ClearAllErrors() 'First clear any previous validation errors for this property

        ' A box ID of 0 means no box is set; assigning Nothing to tbl_HospitaliseBox also leaves 0
        ' here, so both cases are reported as a missing required field.
        If col_HospitaliseBoxID = 0 Then
            ' The field name comes from a lambda rather than a string literal, so renaming the
            ' property keeps this reference in step.
            AddRequiredField(MemberInfo.GetPropertyName(Function(w As tbl_Hospitalise) w.col_HospitaliseBoxID))
        End If

    End Sub

#End Region

    Public Overrides Function GetID() As Integer
        ' Returns the identity key, which is 0 until the row has been inserted and the value
        ' synced back.
        Return col_ID
    End Function

#End Region

    ''' <summary>
    ''' LINQ to SQL looks up a method with this name and signature on the entity and calls it for
    ''' each pending change while submitting; deletes skip both the user stamp and the validation.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            ' The user is stamped before validation so the saved row always records who last
            ' inserted or updated it.
            Me.col_UserID = Torritix.Security.User.UserId
            Me.Validate()
            ' Runs after Validate so it acts on the errors just recorded rather than any from an
            ' earlier call.
            ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        ' Each child set gets attach and detach callbacks, so adding or removing a child also sets
        ' or clears that child's back-reference to this record.
        Me._tbl_HospitaliseDailyNotes = New EntitySet(Of tbl_HospitaliseDailyNote)(AddressOf Me.attach_tbl_HospitaliseDailyNotes, AddressOf Me.detach_tbl_HospitaliseDailyNotes)
        Me._tbl_HospitaliseObservations = New EntitySet(Of tbl_HospitaliseObservation)(AddressOf Me.attach_tbl_HospitaliseObservations, AddressOf Me.detach_tbl_HospitaliseObservations)
        Me._tbl_HospitaliseTreatmentPlans = New EntitySet(Of tbl_HospitaliseTreatmentPlan)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlans, AddressOf Me.detach_tbl_HospitaliseTreatmentPlans)
        Me._tbl_HospitaliseMedicinePlans = New EntitySet(Of tbl_HospitaliseMedicinePlan)(AddressOf Me.attach_tbl_HospitaliseMedicinePlans, AddressOf Me.detach_tbl_HospitaliseMedicinePlans)
        ' Empty EntityRef values report no loaded or assigned entity, which lets the foreign key
        ' ID setters change freely until a parent is loaded or set.
        Me._tbl_HospitaliseBox = CType(Nothing, EntityRef(Of tbl_HospitaliseBox))
        Me._tbl_SurveyTemplate = CType(Nothing, EntityRef(Of tbl_SurveyTemplate))
        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))
    End Sub

    ''' <summary>
    ''' Identity primary key generated by the database; AutoSync OnInsert reads the new value back
    ''' into _col_ID after insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Change events fire only when the value actually differs, so the DataContext does not
            ' track no-op writes.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int NOT NULL")>
    Public Property col_JournalID() As Integer
        Get
            Return Me._col_JournalID
        End Get
        Set(value As Integer)
            If ((Me._col_JournalID = value) = False) Then
                ' Once the journal reference is loaded or assigned, the ID can no longer be set
                ' directly; change it through tbl_Journal so the reference and the key stay
                ' consistent.
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StartDate", DbType:="DateTime NOT NULL")>
    Public Property col_StartDate() As Date
        Get
            Return Me._col_StartDate
        End Get
        Set(value As Date)
            If ((Me._col_StartDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StartDate = value
                Me.SendPropertyChanged("col_StartDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            ' The shared String.Equals compares Nothing and strings without throwing, so clearing
            ' or setting a comment from Nothing still works.
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_HospitaliseBoxID", DbType:="Int NOT NULL")>
    Public Property col_HospitaliseBoxID() As Integer
        Get
            Return Me._col_HospitaliseBoxID
        End Get
        Set(value As Integer)
            If ((Me._col_HospitaliseBoxID = value) = False) Then
                ' Same guard as col_JournalID: after the box reference is loaded or assigned,
                ' change the box through tbl_HospitaliseBox instead.
                If Me._tbl_HospitaliseBox.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_HospitaliseBoxID = value
                Me.SendPropertyChanged("col_HospitaliseBoxID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_EndDate", DbType:="DateTime")>
    Public Property col_EndDate() As Nullable(Of Date)
        Get
            Return Me._col_EndDate
        End Get
        Set(value As Nullable(Of Date))
            ' Nullable Equals treats two empty values as equal and otherwise compares the dates,
            ' so setting Nothing over Nothing raises no events.
            If (Me._col_EndDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_EndDate = value
                Me.SendPropertyChanged("col_EndDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SurveyTemplateID", DbType:="Int")>
    Public Property col_SurveyTemplateID() As Nullable(Of Integer)
        Get
            Return Me._col_SurveyTemplateID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_SurveyTemplateID.Equals(value) = False) Then
                ' The survey template key is nullable and the mapping declares SET NULL as its
                ' delete rule; direct edits are blocked once the reference is loaded or assigned.
                If Me._tbl_SurveyTemplate.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SurveyTemplateID = value
                Me.SendPropertyChanged("col_SurveyTemplateID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Hospitalise_tbl_HospitaliseDailyNote", Storage:="_tbl_HospitaliseDailyNotes", ThisKey:="col_ID", OtherKey:="col_HospitaliseID")>
    Public Property tbl_HospitaliseDailyNotes() As EntitySet(Of tbl_HospitaliseDailyNote)
        Get
            Return Me._tbl_HospitaliseDailyNotes
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseDailyNote))
            ' Assign replaces the set's contents, which runs the detach and attach callbacks for
            ' the children removed and added.
            Me._tbl_HospitaliseDailyNotes.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Hospitalise_tbl_HospitaliseObservation", Storage:="_tbl_HospitaliseObservations", ThisKey:="col_ID", OtherKey:="col_HospitaliseID")>
    Public Property tbl_HospitaliseObservations() As EntitySet(Of tbl_HospitaliseObservation)
        Get
            Return Me._tbl_HospitaliseObservations
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseObservation))
            Me._tbl_HospitaliseObservations.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Hospitalise_tbl_HospitaliseTreatmentPlan", Storage:="_tbl_HospitaliseTreatmentPlans", ThisKey:="col_ID", OtherKey:="col_HospitaliseID")>
    Public Property tbl_HospitaliseTreatmentPlans() As EntitySet(Of tbl_HospitaliseTreatmentPlan)
        Get
            Return Me._tbl_HospitaliseTreatmentPlans
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseTreatmentPlan))
            Me._tbl_HospitaliseTreatmentPlans.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Hospitalise_tbl_HospitaliseMedicinePlan", Storage:="_tbl_HospitaliseMedicinePlans", ThisKey:="col_ID", OtherKey:="col_HospitaliseID")>
    Public Property tbl_HospitaliseMedicinePlans() As EntitySet(Of tbl_HospitaliseMedicinePlan)
        Get
            Return Me._tbl_HospitaliseMedicinePlans
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseMedicinePlan))
            Me._tbl_HospitaliseMedicinePlans.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_HospitaliseBox_tbl_Hospitalise", Storage:="_tbl_HospitaliseBox", ThisKey:="col_HospitaliseBoxID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_HospitaliseBox() As tbl_HospitaliseBox
        Get
            Return Me._tbl_HospitaliseBox.Entity
        End Get
        Set(value As tbl_HospitaliseBox)
            Dim previousValue As tbl_HospitaliseBox = Me._tbl_HospitaliseBox.Entity
            ' The HasLoadedOrAssignedValue test makes even a first assignment of the current value
            ' run, marking the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_HospitaliseBox.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before removing this record from the old box's
                    ' list, so that removal sees no current box here.
                    Me._tbl_HospitaliseBox.Entity = Nothing
                    previousValue.tbl_Hospitalises.Remove(Me)
                End If
                Me._tbl_HospitaliseBox.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Hospitalises.Add(Me)
                    ' The key is copied straight into the field, bypassing the
                    ' col_HospitaliseBoxID setter and its already-has-value guard.
                    Me._col_HospitaliseBoxID = value.col_ID
                Else
                    ' Clearing the box leaves the key at 0, which Validate then reports as a
                    ' missing required field.
                    Me._col_HospitaliseBoxID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_HospitaliseBox")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyTemplate_tbl_Hospitalise", Storage:="_tbl_SurveyTemplate", ThisKey:="col_SurveyTemplateID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="SET NULL")>
    Public Property tbl_SurveyTemplate() As tbl_SurveyTemplate
        Get
            Return Me._tbl_SurveyTemplate.Entity
        End Get
        Set(value As tbl_SurveyTemplate)
            Dim previousValue As tbl_SurveyTemplate = Me._tbl_SurveyTemplate.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_SurveyTemplate.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_SurveyTemplate.Entity = Nothing
                    previousValue.tbl_Hospitalises.Remove(Me)
                End If
                Me._tbl_SurveyTemplate.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Hospitalises.Add(Me)
                    Me._col_SurveyTemplateID = New Nullable(Of Integer)(value.col_ID)
                Else
                    ' Unlike the box and journal keys, clearing the template sets the key to an
                    ' empty Nullable, so the column is saved as NULL.
                    Me._col_SurveyTemplateID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_SurveyTemplate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_Hospitalise", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_Hospitalises.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Hospitalises.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    ' Clearing the journal leaves the key at 0 and tbl_Journal at Nothing, so the
                    ' display properties that walk the journal cannot be used until one is set
                    ' again.
                    Me._col_JournalID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' The event is raised only when handlers exist; the args always carry an empty name, so
        ' handlers learn that something will change but not what.
        If ((Me.PropertyChangingEvent) IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent) IsNot Nothing) Then
            ' Unlike the changing event, a new args object is made per call so handlers receive
            ' the changed property's name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a daily note is added; setting the child's reference runs its
    ''' setter, which links its key to this record.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseDailyNotes(ByVal entity As tbl_HospitaliseDailyNote)
        Me.SendPropertyChanging()
        entity.tbl_Hospitalise = Me
    End Sub

    Private Sub detach_tbl_HospitaliseDailyNotes(ByVal entity As tbl_HospitaliseDailyNote)
        Me.SendPropertyChanging()
        ' Clearing the child's reference on removal keeps the note's back-reference consistent
        ' with this record's set.
        entity.tbl_Hospitalise = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseObservations(ByVal entity As tbl_HospitaliseObservation)
        Me.SendPropertyChanging()
        entity.tbl_Hospitalise = Me
    End Sub

    Private Sub detach_tbl_HospitaliseObservations(ByVal entity As tbl_HospitaliseObservation)
        Me.SendPropertyChanging()
        entity.tbl_Hospitalise = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentPlans(ByVal entity As tbl_HospitaliseTreatmentPlan)
        Me.SendPropertyChanging()
        ' Same pattern for observations: the changing event fires first, then the child is pointed
        ' at this record.
        entity.tbl_Hospitalise = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentPlans(ByVal entity As tbl_HospitaliseTreatmentPlan)
        Me.SendPropertyChanging()
        entity.tbl_Hospitalise = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        ' Same pattern for medicine plans; the detach callback below clears the plan's reference
        ' when it leaves the set.
        entity.tbl_Hospitalise = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_Hospitalise = Nothing
    End Sub
End Class
