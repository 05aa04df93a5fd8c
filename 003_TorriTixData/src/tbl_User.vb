Imports Torritix.AppConfig
Imports Torritix.Common.Resources
Imports Torritix.Security
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps dbo.tbl_User for LINQ to SQL. Besides the mapped columns and associations, it carries
''' read-only helpers with no column mapping: the prescribing check and the preferred contact
''' lookups, which fall back from the user to the department and then to the clinic. Implementing
''' INotifyPropertyChanging lets the DataContext copy an entity's original values only when a change
''' is announced, so every mapped setter must announce before it writes.
''' </summary>
<TableAttribute(Name:="dbo.tbl_User")>
Partial Public Class tbl_User
    Inherits EntityBase
    Implements INotifyPropertyChanged, INotifyPropertyChanging

    ''' <summary>
    ''' One shared args object with an empty property name serves every PropertyChanging event.
    ''' Listeners learn only that this entity is about to change, not which member. The args carry
    ''' no per-call state, so sharing one instance avoids an allocation on every write.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' These are the backing fields named by each ColumnAttribute's Storage. LINQ to SQL writes
    ''' them directly when it loads a row, so no setter, exception check or event runs during
    ''' loading. Renaming a field means updating the matching Storage string as well. Integer fields
    ''' start at 0 in a new instance, and that is what the NOT NULL integer columns receive unless
    ''' they are set.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' The culture-name key for the country reference. Two paths write it: the col_LanguageCode
    ''' setter, which raises events and refuses once the country is loaded or assigned, and the
    ''' tbl_Country setter, which writes this field directly with the country's col_Culturename.
    ''' HasRightsToPrescribe does not read it, so a user's own language code has no bearing on the
    ''' prescribing rule.
    ''' </summary>
    Private _col_LanguageCode As String
    ''' <summary>
    ''' No association in this class uses this column as its key, so no reference field pairs with
    ''' it and its setter has no loaded-reference check. It is a separate column from _col_ID, which
    ''' is the row's own identity.
    ''' </summary>
    Private _col_UserID As Nullable(Of Integer)
    ''' <summary>
    ''' Paired with _tbl_UserRoleName. The reference setter fills it with the parent's col_ID or
    ''' clears it to an empty Nullable. The key setter throws once the reference is loaded or
    ''' assigned, so from then on the two can only move together.
    ''' </summary>
    Private _col_UserRoleNameID As Nullable(Of Integer)
    ''' <summary>
    ''' _col_UserTitleID, _col_UserTypeID and _col_ZipCodeID are paired with their own EntityRef
    ''' fields below in the same way as the role name key. An empty Nullable is what each reference
    ''' setter writes here when it is assigned Nothing.
    ''' </summary>
    Private _col_UserTitleID As Nullable(Of Integer)
    Private _col_UserTypeID As Nullable(Of Integer)
    Private _col_ZipCodeID As Nullable(Of Integer)
    Private _col_Address As String
    Private _col_Comment As String
    ''' <summary>
    ''' Neither this class nor its setters compare _col_StartDate with _col_EndDate, so an end date
    ''' before the start date is stored as given. Both are nullable, and Nothing is a value distinct
    ''' from any date.
    ''' </summary>
    Private _col_EndDate As Nullable(Of Date)
    ''' <summary>
    ''' A non-nullable Integer for an Int NOT NULL column. Unlike the nullable integer fields, it
    ''' cannot represent a missing value, so a user built in code carries 0 until the setter runs.
    ''' </summary>
    Private _col_IsEconomicResponsible As Integer
    ''' <summary>
    ''' Under the "no" code, HasRightsToPrescribe checks only whether this is zero. A new instance
    ''' starts at 0, so a user created in code is denied the right there until this is set to a
    ''' non-zero value, for example 1.
    ''' </summary>
    Private _col_IsResponsiblePersonal As Integer
    Private _col_IsUsingTimeReservation As Nullable(Of Integer)
    Private _col_Name As String
    Private _col_PasswordExpires As Nullable(Of Date)
    ''' <summary>
    ''' Under the "no" code, HasRightsToPrescribe looks only at the length of this string and never
    ''' at its characters, so "ABCDEFG" passes just as "1234567" does.
    ''' </summary>
    Private _col_PrescriptionIDNo As String
    Private _col_StartDate As Nullable(Of Date)
    Private _col_UserLdapName As String
    Private _col_UserName As String
    ''' <summary>
    ''' Only the "se" branch of HasRightsToPrescribe reads this. It checks that the value is not
    ''' Nothing and has at least three characters, and does not inspect the content.
    ''' </summary>
    Private _col_VetDepNo As String
    Private _col_VisitAddress As String
    ''' <summary>
    ''' The request flags from here down to _col_RequestReadyForVaccination are Nullable(Of Boolean)
    ''' for Bit columns. Each holds True, False or Nothing, and a NULL in the database loads as
    ''' Nothing rather than False.
    ''' </summary>
    Private _col_RequestLivestock As Nullable(Of Boolean)
    Private _col_RequestReadyForConsiderTreated As Nullable(Of Boolean)
    Private _col_RequestReadyForDehorning As Nullable(Of Boolean)
    Private _col_RequestReadyForDryingOffTreatment As Nullable(Of Boolean)
    Private _col_RequestReadyForHighCellcount As Nullable(Of Boolean)
    Private _col_RequestReadyForInsemination As Nullable(Of Boolean)
    Private _col_RequestReadyForParasiticTreatment As Nullable(Of Boolean)
    Private _col_RequestReadyForPregnancyTest As Nullable(Of Boolean)
    Private _col_RequestReadyForTeatSampling As Nullable(Of Boolean)
    Private _col_RequestReadyForVaccination As Nullable(Of Boolean)
    Private _col_TinePassword As String
    Private _col_TineUsername As String
    Private _col_SemenContainerNumber As String
    ''' <summary>
    ''' This class never reads _col_IsLdapUser or _col_UserLdapName, so nothing here keeps the two
    ''' consistent. The flag is a nullable Integer, and Nothing and 0 are different values to its
    ''' setter.
    ''' </summary>
    Private _col_IsLdapUser As Nullable(Of Integer)
    Private _col_LogoutInactiveTime As Nullable(Of Integer)
    Private _col_LoginSelection As Nullable(Of Integer)
    Private _col_DHPPinCode As String
    Private _col_DHPProdRegUserCode As String
    Private _col_PreferredSkin As String
    Private _col_ShowBarItems As Nullable(Of Integer)
    Private _col_IsAccountsViewEditingEnabled As Nullable(Of Boolean)
    Private _col_RDate As Nullable(Of Date)
    ''' <summary>
    ''' Another non-nullable Integer for an Int NOT NULL column. A new user has 0 here, and setting
    ''' 0 on it raises no events because the setter sees no change.
    ''' </summary>
    Private _col_Mobiltype As Integer
    Private _col_PyramidionID As Nullable(Of Integer)
    ''' <summary>
    ''' Stored exactly as assigned. No member of this class hashes, verifies or reads it. Its setter
    ''' compares ordinally, so a change in letter case alone counts as a change.
    ''' </summary>
    Private _col_PasswordHash As String
    ''' <summary>
    ''' These are the child collections, one per association, and each AssociationAttribute's
    ''' Storage string names its field. Where a child table refers to users through more than one
    ''' column, there is one set per column, told apart by a numeric suffix.
    ''' </summary>
    Private _tbl_AgriaClaims As EntitySet(Of tbl_AgriaClaim)
    Private _tbl_Appointments As EntitySet(Of tbl_Appointment)
    ''' <summary>
    ''' Source rows for PreferredEmailAddress, PreferredUserEmailAddress, PreferredTelephone and
    ''' PreferredTelephones. Those properties read each row's tbl_ContactType, col_ContactValue and
    ''' col_IsUsingSMS, and nothing else from the row.
    ''' </summary>
    Private _tbl_ContactUsers As EntitySet(Of tbl_ContactUser)
    Private _tbl_CustomerContactLogs As EntitySet(Of tbl_CustomerContactLog)
    Private _tbl_HospitaliseDailyNotes As EntitySet(Of tbl_HospitaliseDailyNote)
    Private _tbl_HospitaliseObservations As EntitySet(Of tbl_HospitaliseObservation)
    Private _tbl_IfInjuries As EntitySet(Of tbl_IfInjury)
    Private _tbl_JournalAnamnesis As EntitySet(Of tbl_JournalAnamnesi)
    ''' <summary>
    ''' The same child type as _tbl_JournalAnamnesis, but joined through another child column. The
    ''' same anamnesis row can therefore sit in both sets of one user when both of its columns hold
    ''' that user's ID.
    ''' </summary>
    Private _tbl_JournalAnamnesis1 As EntitySet(Of tbl_JournalAnamnesi)
    Private _tbl_JournalAttachments As EntitySet(Of tbl_JournalAttachment)
    Private _tbl_JournalFreeTexts As EntitySet(Of tbl_JournalFreeText)
    Private _tbl_JournalInvestigates As EntitySet(Of tbl_JournalInvestigate)
    Private _tbl_JournalInvestigates1 As EntitySet(Of tbl_JournalInvestigate)
    Private _tbl_JournalSectionTypes As EntitySet(Of tbl_JournalSectionType)
    Private _tbl_JournalStructureAttachmentTypes As EntitySet(Of tbl_JournalStructureAttachmentType)
    Private _tbl_JournalStructureDepartments As EntitySet(Of tbl_JournalStructureDepartment)
    Private _tbl_JournalStructureNodes As EntitySet(Of tbl_JournalStructureNode)
    Private _tbl_JournalStructureSchemas As EntitySet(Of tbl_JournalStructureSchema)
    Private _tbl_JournalTreatments As EntitySet(Of tbl_JournalTreatment)
    Private _tbl_JournalTreatments1 As EntitySet(Of tbl_JournalTreatment)
    Private _tbl_LabOrders As EntitySet(Of tbl_LabOrder)
    Private _tbl_LabResults As EntitySet(Of tbl_LabResult)
    Private _tbl_Offers As EntitySet(Of tbl_Offer)
    Private _tbl_RosterEmployees As EntitySet(Of tbl_RosterEmployee)
    Private _tbl_RosterFunctions As EntitySet(Of tbl_RosterFunction)
    Private _tbl_RTFDocumentContents As EntitySet(Of tbl_RTFDocumentContent)
    Private _tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)
    Private _tbl_RTFDocumentMetaDatas1 As EntitySet(Of tbl_RTFDocumentMetaData)
    Private _tbl_Sales As EntitySet(Of tbl_Sale)
    Private _tbl_SMSUsers As EntitySet(Of tbl_SMSUser)
    Private _tbl_TaskNotifications As EntitySet(Of tbl_TaskNotification)
    Private _tbl_TimeReservations As EntitySet(Of tbl_TimeReservation)
    ''' <summary>
    ''' Link rows to account clients. OrganizationalEmailAddress and OrganizationalPhoneNumbers
    ''' filter this set by Torritix.Security.User.AccountClientId, then walk from the chosen row to
    ''' its department and the department's clinic.
    ''' </summary>
    Private _tbl_UserAccountClients As EntitySet(Of tbl_UserAccountClient)
    Private _tbl_UserApplicationStates As EntitySet(Of tbl_UserApplicationState)
    Private _tbl_ValidationErrors As EntitySet(Of tbl_ValidationError)
    Private _tbl_WorkTimes As EntitySet(Of tbl_WorkTime)
    Private _tbl_WorkTimeExceptions As EntitySet(Of tbl_WorkTimeException)
    Private _tbl_WsLogs As EntitySet(Of tbl_WsLog)
    Private _tbl_Visits As EntitySet(Of tbl_Visit)
    Private _tbl_LabOrderWs As EntitySet(Of tbl_LabOrderW)
    Private _tbl_LabConfigurationWs As EntitySet(Of tbl_LabConfigurationW)
    Private _tbl_LabResultWs As EntitySet(Of tbl_LabResultW)
    Private _tbl_HospitaliseTreatmentPlans As EntitySet(Of tbl_HospitaliseTreatmentPlan)
    Private _tbl_HospitaliseTreatmentPlans1 As EntitySet(Of tbl_HospitaliseTreatmentPlan)
    Private _tbl_HospitaliseMedicinePlans As EntitySet(Of tbl_HospitaliseMedicinePlan)
    Private _tbl_HospitaliseMedicinePlans1 As EntitySet(Of tbl_HospitaliseMedicinePlan)
    Private _tbl_JournalDiagnosis As EntitySet(Of tbl_JournalDiagnosi)
    Private _tbl_JournalDiagnosis1 As EntitySet(Of tbl_JournalDiagnosi)
    Private _tbl_BillSubs As EntitySet(Of tbl_BillSub)
    Private _tbl_Tasks As EntitySet(Of tbl_Task)
    Private _tbl_Tasks1 As EntitySet(Of tbl_Task)
    Private _tbl_JournalMedicines As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_JournalMedicines1 As EntitySet(Of tbl_JournalMedicine)
    ''' <summary>
    ''' The third set over tbl_JournalMedicine, beside _tbl_JournalMedicines and
    ''' _tbl_JournalMedicines1. Each of the three uses a different child column and writes a
    ''' different child reference when a row is attached.
    ''' </summary>
    Private _tbl_JournalMedicines2 As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_Journals As EntitySet(Of tbl_Journal)
    Private _tbl_HospitaliseMedicineWorklists As EntitySet(Of tbl_HospitaliseMedicineWorklist)
    Private _tbl_HospitaliseTreatmentWorklists As EntitySet(Of tbl_HospitaliseTreatmentWorklist)
    Private _tbl_Inseminations As EntitySet(Of tbl_Insemination)
    Private _tbl_HospitaliseTreatmentPlanTemplates As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)
    Private _tbl_HospitaliseTreatmentPlanTemplates1 As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)
    Private _tbl_HospitaliseMedicinePlanTemplates As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
    Private _tbl_HospitaliseMedicinePlanTemplates1 As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
    ''' <summary>
    ''' The last set. Like the others, it starts empty in the constructor and gets its rows either
    ''' from LINQ to SQL loading them or from children added in code.
    ''' </summary>
    Private _tbl_Customers As EntitySet(Of tbl_Customer)
    ''' <summary>
    ''' These are the parent references for the foreign key columns. Each is paired with a key field
    ''' above, and the reference setters keep the two in step.
    ''' </summary>
    Private _tbl_Country As EntityRef(Of tbl_Country)
    ''' <summary>
    ''' EntityRef is a structure, so these fields are read and written in place through Me.
    ''' Assigning the Entity of a copy held in a local would change only the copy, and the
    ''' HasLoadedOrAssignedValue checks in the key setters would not see it.
    ''' </summary>
    Private _tbl_UserRoleName As EntityRef(Of tbl_UserRoleName)
    Private _tbl_UserTitle As EntityRef(Of tbl_UserTitle)
    Private _tbl_UserType As EntityRef(Of tbl_UserType)
    Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)

    ''' <summary>
    ''' SendPropertyChanging raises this with the shared empty-name args before any mapped field or
    ''' reference changes. The attach and detach callbacks raise it too, so adding a child to or
    ''' removing one from a set counts as a change to this user as well.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after a write with the name of the changed property. Reference setters report the
    ''' reference name, such as "tbl_UserTitle", not the key column they also write.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region "Delete"
    ''' <summary>
    ''' Returns the database identity. A user not yet inserted has 0 here, because the value is only
    ''' read back on insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        ' Reads through the col_ID property rather than the field. The getter has no side effects,
        ' so both give the same value, including 0 for a user that has not been inserted.
        Return col_ID
    End Function

    ''' <summary>
    ''' As an override of the EntityBase member, this receives the change being submitted for this
    ''' user. Whichever branch of the Select runs, control ends in MyBase.ContextOnSubmit with the
    ''' same context and action, so the base handling for inserts, updates and deletes still takes
    ''' place.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        ' Insert and Update need no work of their own here and go straight on to the base call.
        Select Case changeAction
            Case ChangeAction.Insert, ChangeAction.Update
            Case ChangeAction.Delete
                'To be able to delete a user we need to check if there are any depending models
                Dim lsChildEntities = Me.GetChildEntities(Of tbl_User)(pContext, Me)
                For Each ChildEntityName As String In lsChildEntities
                Next
        End Select
        ' The base handler runs for every change action, after the branch above.
        MyBase.ContextOnSubmit(pContext, changeAction)
    End Sub
#End Region

    'None of the following functions should be saved

    Public ReadOnly Property HasRightsToPrescribe() As Boolean
        Get
            ' The rule depends on the enterprise-wide country setting, not on this user's
            ' tbl_Country or col_LanguageCode. Any code other than "no" and "se" grants the right,
            ' and so does an empty or missing code. Under the default Option Compare Binary the
            ' match is case-sensitive, so "NO" falls to the Else branch and also grants it.
            Dim countryCode As String = Settings.Enterprise.CountryCode
            Select Case countryCode
                ' Both the responsibility flag and the prescription number must pass. With
                ' col_IsResponsiblePersonal = 1 and col_PrescriptionIDNo = "1234567", the result
                ' is True. A flag of 0 returns False before the number is looked at. A flag of 2
                ' with "123456" reaches the length test and fails it.
                Case "no"
                    ' Any non-zero value counts as responsible, negative values included.
                    If col_IsResponsiblePersonal = 0 Then Return False
                    ' The prescription number needs more than six characters, and the column holds
                    ' at most eight, so only 7 or 8 characters pass. "1234567" passes and "123456"
                    ' does not. Length is taken without trimming, so spaces count.
                    If col_PrescriptionIDNo Is Nothing OrElse col_PrescriptionIDNo.Length <= 6 Then Return False
                    ' A value assigned in code is not held to the column's eight-character limit
                    ' until it is saved, so a longer string also reaches this return and gives
                    ' True.
                    Return True

                ' Only col_VetDepNo is read for "se". col_IsResponsiblePersonal and
                ' col_PrescriptionIDNo play no part, so a user with flag 0 and no prescription
                ' number still gets True when this number has three or more characters.
                Case "se"
                    ' The number needs at least three characters, and the column allows up to
                    ' five, so 3 to 5 characters pass. Spaces count here too.
                    If col_VetDepNo Is Nothing OrElse col_VetDepNo.Length < 3 Then Return False
                    ' "12" gives False and "123" gives True. This test has no upper bound, so a
                    ' longer value assigned in code also passes.
                    Return True

                Case Else
                    ' No user field is read on this path, so every user gets the same True result
                    ' whenever the enterprise code is neither "no" nor "se".
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns the user's own preferred e-mail address, trimmed, or else the organisational one. An
    ''' entry counts as preferred when its type is e-mail, its value is not empty and col_IsUsingSMS
    ''' holds 1 or -1. Nothing, 0 or any other number does not count. VB compares Nothing as equal
    ''' to an empty string, so a value of Nothing is excluded as well. A value of only spaces passes
    ''' the test and comes back as an empty string after Trim.
    ''' </summary>
    Public ReadOnly Property PreferredEmailAddress() As String
        Get
            'Kollar om det finns en em ail addresse som är markerad som föredragen
            If tbl_ContactUsers.Any(Function(c As tbl_ContactUser)
                                        ' This predicate and the one given to First below must
                                        ' stay identical. If First were stricter, it could find no
                                        ' match after Any had found one, and it would throw
                                        ' InvalidOperationException.
                                        Return c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.Emailadress AndAlso
                           c.col_ContactValue <> String.Empty AndAlso
                           c.col_IsUsingSMS.HasValue AndAlso
                           Math.Abs(c.col_IsUsingSMS.Value) = 1
                                    End Function) Then
                ' When there are several preferred e-mail entries, the first in the set's
                ' enumeration order wins; no ordering is applied. Every contact row must reach a
                ' contact type, because the predicate reads it without a check for Nothing.
                Return tbl_ContactUsers.First(Function(c As tbl_ContactUser)
                                                  ' Any has already found a match, and First repeats
                                                  ' the walk with the same predicate to return it. An
                                                  ' EntitySet does not query again once its rows are
                                                  ' loaded, so both walks see the same rows. Take rows
                                                  ' (e-mail, "", 1), (e-mail, " a ", -1) and (e-mail,
                                                  ' "b", 1): the first fails on the empty value, the
                                                  ' second is the first to pass, and the result is
                                                  ' "a".
                                                  Return c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.Emailadress AndAlso
                           c.col_ContactValue <> String.Empty AndAlso
                           c.col_IsUsingSMS.HasValue AndAlso
                           Math.Abs(c.col_IsUsingSMS.Value) = 1
                                              End Function).col_ContactValue.Trim
            Else
                'Returnerar den organisationsadress hos kunden
                Return OrganizationalEmailAddress
            End If
        End Get
    End Property

    ''' <summary>
    ''' This uses the same test as PreferredEmailAddress but has no organisational fallback. It
    ''' returns an empty string when the user has no preferred e-mail entry.
    ''' </summary>
    Public ReadOnly Property PreferredUserEmailAddress() As String
        Get
            ' A single FirstOrDefault pass takes the place of the Any-then-First pair in
            ' PreferredEmailAddress. There is no second predicate to keep in step and nothing to
            ' throw when no row matches, because Nothing simply means no entry qualified.
            Dim EmailAdress As tbl_ContactUser = tbl_ContactUsers.FirstOrDefault(Function(c As tbl_ContactUser)
                                                                                     Return c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.Emailadress AndAlso
                                                                 c.col_ContactValue <> String.Empty AndAlso
                                                                 c.col_IsUsingSMS.HasValue AndAlso
                                                                 Math.Abs(c.col_IsUsingSMS.Value) = 1
                                                                                 End Function)
            If EmailAdress IsNot Nothing Then
                ' Only the chosen entry is trimmed. An entry of only spaces is chosen and comes
                ' back as an empty string, the same value as the no-match branch, so callers
                ' cannot tell the two apart.
                Return EmailAdress.col_ContactValue.Trim
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns e-mail for the department and clinic the user belongs to under the current account
    ''' client. The user's link row is chosen by matching Torritix.Security.User.AccountClientId,
    ''' which is read from the session, so the result can differ between sessions for the same user.
    ''' The department's first non-empty e-mail wins, and the clinic is only tried when the
    ''' department has none. Unlike the user-level lookup, col_IsUsingSMS is not checked here. It
    ''' returns an empty string when the user has no link for that account client or when neither
    ''' level has an address.
    ''' </summary>
    Public ReadOnly Property OrganizationalEmailAddress() As String
        Get
            ' Each link row must reach a department, and for the clinic step the department must
            ' reach a clinic. Neither is checked for Nothing.
            If tbl_UserAccountClients.Any(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId) Then
                ' When the user has more than one link row for the same account client, First
                ' takes the earliest in the set's enumeration order. Only that row's department
                ' and clinic are searched, and later rows for the same client are ignored.
                Dim tenantClinic As tbl_UserAccountClient = tbl_UserAccountClients.First(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId)
                ' The predicate here and the one in the First below must stay the same, or First
                ' can throw after Any has succeeded.
                If tenantClinic.tbl_Department.tbl_ContactDepartments.Any(Function(c As tbl_ContactDepartment) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.Emailadress AndAlso
                                                                              c.col_ContactValue <> String.Empty) Then
                    ' Department e-mail rows with the values "" and " x " give "x": the empty one
                    ' fails the predicate, and the clinic is not consulted at all.
                    Return tenantClinic.tbl_Department.tbl_ContactDepartments.First(Function(c As tbl_ContactDepartment) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.Emailadress AndAlso
                                                                                        c.col_ContactValue <> String.Empty).col_ContactValue.Trim

                    'inte ens på enhetsnivå hittades den så vi försöker med kliniken
                ElseIf tbl_UserAccountClients.First(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId).tbl_Department.tbl_Clinic.tbl_ContactClinics.Any(Function(c As tbl_ContactClinic) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.Emailadress AndAlso
                                                                                                                                                                                                c.col_ContactValue <> String.Empty) Then
                    ' This repeats the lookup of the link row, which gives the same row as
                    ' tenantClinic because the filter and the set are unchanged. The clinic
                    ' predicate here must match the one in the ElseIf above.
                    Return tbl_UserAccountClients.First(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId).tbl_Department.tbl_Clinic.tbl_ContactClinics.First(Function(c As tbl_ContactClinic) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.Emailadress AndAlso
                                                                                                                                                                                                      c.col_ContactValue <> String.Empty).col_ContactValue.Trim
                End If

            End If

            ' This is reached when no link row matches, or when neither the department nor the
            ' clinic has a non-empty e-mail.
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Returns the first preferred number of type mobile, phone or fax, trimmed, using the same
    ''' preferred test as for e-mail. Which of the three types comes back depends only on the set's
    ''' enumeration order, not on the type. There is no organisational fallback: it returns an empty
    ''' string when no number is marked.
    ''' </summary>
    Public ReadOnly Property PreferredTelephone() As String
        Get
            ' With rows (UserPhone, "5551", 0) and (UserMobile, " 5552 ", 1), the phone fails the
            ' Math.Abs test, so the mobile entry is chosen and "5552" comes back. If the phone row
            ' held 1, it would win simply by coming first.
            Dim Telephone As tbl_ContactUser = tbl_ContactUsers.FirstOrDefault(Function(c As tbl_ContactUser)
                                                                                   ' Or evaluates all three type comparisons, and
                                                                                   ' AndAlso then short-circuits the remaining
                                                                                   ' conditions.
                                                                                   Return ((c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserMobile) Or
                                                                                           (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserPhone) Or
                                                                                           (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserFax)) AndAlso
                                                               c.col_ContactValue <> String.Empty AndAlso
                                                               c.col_IsUsingSMS.HasValue AndAlso
                                                               Math.Abs(c.col_IsUsingSMS.Value) = 1
                                                                               End Function)
            If Telephone IsNot Nothing Then
                Return Telephone.col_ContactValue.Trim
            Else
                ' This property has no organisational step, unlike PreferredTelephones, which
                ' falls back to OrganizationalPhoneNumbers when the user has no preferred number.
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns all of the user's preferred numbers joined with "; ", or the organisational numbers
    ''' when the user has none. The values " 5551 " and "5552" give "5551; 5552".
    ''' </summary>
    Public ReadOnly Property PreferredTelephones() As String
        Get
            ' The string starts empty and is only ever appended to, so whether it is empty also
            ' tells the loop whether a separator is due.
            Dim tmpString As String = String.Empty
            ' The Any test and the Where clause below must keep the same conditions. If they
            ' drifted apart, Any could pass while the loop yields nothing, and the property would
            ' return an empty string instead of falling back to the organisational numbers.
            If tbl_ContactUsers.Any(Function(c As tbl_ContactUser)
                                        Return ((c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserMobile) Or
                                                (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserPhone) Or
                                                (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserFax)) AndAlso
                                          c.col_ContactValue <> String.Empty AndAlso
                                          c.col_IsUsingSMS.HasValue AndAlso
                                          Math.Abs(c.col_IsUsingSMS.Value) = 1
                                    End Function) Then

                ' EntitySet is not an IQueryable, so this query runs in memory over the set's rows
                ' in their enumeration order, not as SQL. Rows (UserMobile, " 5551 ", 1),
                ' (UserFax, "5553", 0) and (UserPhone, "5552", -1) give "5551; 5552", with the fax
                ' failing on Math.Abs.
                For Each ContactUser In (From c As tbl_ContactUser In tbl_ContactUsers
                       Where ((c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserMobile) Or
                              (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserPhone) Or
                              (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserFax)) AndAlso
                             c.col_ContactValue <> String.Empty AndAlso
                             c.col_IsUsingSMS.HasValue AndAlso
                             Math.Abs(c.col_IsUsingSMS.Value) = 1)

                    ' The separator is added only once the string is non-empty. An entry made only
                    ' of spaces trims to nothing, so when it comes first, the next value is
                    ' written without a separator in front.
                    If tmpString <> String.Empty Then tmpString += "; "
                    ' Each value is trimmed on its own while the separator is kept as written, so
                    ' the joined result has exactly one space after each semicolon.
                    tmpString += ContactUser.col_ContactValue.Trim
                Next
            Else
                ' This is used only when the user has no preferred number at all, so user and
                ' organisational numbers are never mixed.
                tmpString = OrganizationalPhoneNumbers
            End If
            ' This is the joined user numbers, the organisational string, or an empty string when
            ' all matching user entries trimmed to nothing. Two entries of only spaces, for
            ' example, append nothing and add no separator.
            Return tmpString
        End Get
    End Property


    ''' <summary>
    ''' Returns the numbers for the user's department under the current account client, joined with
    ''' "; ". The clinic's numbers are used only when the department has none. It matches the same
    ''' three contact types used for users, on department and clinic rows, and ignores
    ''' col_IsUsingSMS. It returns an empty string when the user has no link for
    ''' Torritix.Security.User.AccountClientId or when neither level has a number.
    ''' </summary>
    Public ReadOnly Property OrganizationalPhoneNumbers() As String
        Get
            ' Stays empty unless a value is appended. When the user has no link row for the
            ' current account client, the outer If is skipped and this empty value is returned.
            Dim tmpStr As String = String.Empty

            'Hämtar kliniknivå information
            If tbl_UserAccountClients.Any(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId) Then

                'Letar först på kontaktinformation på organisationsenhetsnivå
                If tbl_UserAccountClients.First(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId).tbl_Department.tbl_ContactDepartments.Any(Function(c As tbl_ContactDepartment)
                                                                                                                                                                                               ' Department numbers are tested only for type and a
                                                                                                                                                                                               ' non-empty value. col_IsUsingSMS plays no part, so
                                                                                                                                                                                               ' every department phone, mobile and fax entry is
                                                                                                                                                                                               ' included, marked or not.
                                                                                                                                                                                               Return ((c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserMobile) Or
                                           (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserPhone) Or
                                           (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserFax)) AndAlso
                                                                              c.col_ContactValue <> String.Empty
                                                                                                                                                                                           End Function) Then

                    ' This re-runs the same link lookup as the test above, and its Where
                    ' conditions must match that Any.
                    For Each ContactDepartment In tbl_UserAccountClients.First(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId).tbl_Department.tbl_ContactDepartments.Where(Function(c As tbl_ContactDepartment)
                                                                                                                                                                                                                        ' Department rows (UserPhone, " 100 "), (UserFax,
                                                                                                                                                                                                                        ' "200") and (e-mail, "300") give "100; 200", with
                                                                                                                                                                                                                        ' the e-mail row failing the type test.
                                                                                                                                                                                                                        Return ((c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserMobile) Or
                                               (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserPhone) Or
                                               (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserFax)) AndAlso
                                                           c.col_ContactValue <> String.Empty
                                                                                                                                                                                                                    End Function)
                        ' The separator "; " goes in only after something has been written, so the
                        ' first value has none in front of it.
                        If tmpStr <> String.Empty Then tmpStr += "; "
                        tmpStr += ContactDepartment.col_ContactValue.Trim
                    Next
                Else
                    'Letar efter kontaktinformation på kliniknivå
                    If tbl_UserAccountClients.First(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId).tbl_Department.tbl_Clinic.tbl_ContactClinics.Any(Function(c As tbl_ContactClinic)
                                                                                                                                                                                                      ' The clinic is reached through the first matching
                                                                                                                                                                                                      ' link's department, so both that department and its
                                                                                                                                                                                                      ' tbl_Clinic must exist. It is searched only when
                                                                                                                                                                                                      ' the department test above was False, so department
                                                                                                                                                                                                      ' and clinic numbers are never combined in one
                                                                                                                                                                                                      ' result.
                                                                                                                                                                                                      Return ((c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserMobile) Or
                                          (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserPhone) Or
                                          (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserFax)) AndAlso
                                                                                                     c.col_ContactValue <> String.Empty
                                                                                                                                                                                                  End Function) Then

                        ' This is reached only when the department has no matching number. The
                        ' Where conditions must match the Any above.
                        For Each ContactClinic In tbl_UserAccountClients.First(Function(u As tbl_UserAccountClient) u.col_AccountClientID = Torritix.Security.User.AccountClientId).tbl_Department.tbl_Clinic.tbl_ContactClinics.Where(Function(c As tbl_ContactClinic)
                                                                                                                                                                                                               ' If the department has only an e-mail contact and
                                                                                                                                                                                                               ' the clinic has (UserMobile, "400") and (UserPhone,
                                                                                                                                                                                                               ' " 500 "), the result is "400; 500".
                                                                                                                                                                                                               Return ((c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserMobile) Or
                                              (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserPhone) Or
                                              (c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnumID.UserFax)) AndAlso
                                    c.col_ContactValue <> String.Empty
                                                                                                                                                                                                           End Function)
                            If tmpStr <> String.Empty Then tmpStr += "; "
                            tmpStr += ContactClinic.col_ContactValue.Trim
                        Next
                    End If

                End If
            End If

            ' Every path ends here. The value is empty when no link row matches, when neither
            ' level has a number, or when every matching value trims to nothing.
            Return tmpStr
        End Get
    End Property

    ''' <summary>
    ''' This does not describe this instance. It looks up the session's user by
    ''' Torritix.Security.User.UserId in DataCache.GetUsers, so every tbl_User returns the same
    ''' value. It gives StringsRes.NotAvailable when no user has that ID; a matching user with no
    ''' name gives Nothing.
    ''' </summary>
    Public ReadOnly Property LoggedInUser() As String
        Get
            ' The query runs against the collection from DataCache.GetUsers, not against this
            ' entity or its context. FirstOrDefault gives Nothing when no entry has the session's
            ' UserId, and if several match, the first in that collection's order is used.
            Dim CurrentUser As tbl_User = (From u As tbl_User In DataCache.GetUsers
                                         Where u.col_ID = Torritix.Security.User.UserId).FirstOrDefault
            ' The session's user is looked up on every read and nothing is kept in this instance,
            ' so the result follows Torritix.Security.User.UserId whenever it changes.
            If CurrentUser IsNot Nothing Then
                Return CurrentUser.col_Name
            Else
                Return StringsRes.NotAvailable
            End If
        End Get
    End Property

    ''' <summary>
    ''' The sets are created with this user's attach and detach callbacks, so adding or removing a
    ''' child keeps the child's reference to this user in step. The references start as empty
    ''' structures with nothing loaded or assigned. Until a reference is loaded or set, its key
    ''' column can still be changed directly.
    ''' </summary>
    Public Sub New()
        ' The base constructor runs first, and only then are the sets and references built. Any
        ' EntityBase code that ran during its own construction would find these fields still
        ' Nothing.
        MyBase.New()
        ' Each set is bound to the attach and detach pair of its own association. That pair
        ' decides which child reference is written when a child is added or removed, so a set
        ' given another association's callbacks would link its children through the wrong column.
        Me._tbl_AgriaClaims = New EntitySet(Of tbl_AgriaClaim)(AddressOf Me.attach_tbl_AgriaClaims, AddressOf Me.detach_tbl_AgriaClaims)
        Me._tbl_Appointments = New EntitySet(Of tbl_Appointment)(AddressOf Me.attach_tbl_Appointments, AddressOf Me.detach_tbl_Appointments)
        ' This is the set the preferred e-mail and telephone lookups read. Adding a contact row to
        ' it runs attach_tbl_ContactUsers, which points the row's tbl_User at this user.
        Me._tbl_ContactUsers = New EntitySet(Of tbl_ContactUser)(AddressOf Me.attach_tbl_ContactUsers, AddressOf Me.detach_tbl_ContactUsers)
        Me._tbl_CustomerContactLogs = New EntitySet(Of tbl_CustomerContactLog)(AddressOf Me.attach_tbl_CustomerContactLogs, AddressOf Me.detach_tbl_CustomerContactLogs)
        Me._tbl_HospitaliseDailyNotes = New EntitySet(Of tbl_HospitaliseDailyNote)(AddressOf Me.attach_tbl_HospitaliseDailyNotes, AddressOf Me.detach_tbl_HospitaliseDailyNotes)
        Me._tbl_HospitaliseObservations = New EntitySet(Of tbl_HospitaliseObservation)(AddressOf Me.attach_tbl_HospitaliseObservations, AddressOf Me.detach_tbl_HospitaliseObservations)
        Me._tbl_IfInjuries = New EntitySet(Of tbl_IfInjury)(AddressOf Me.attach_tbl_IfInjuries, AddressOf Me.detach_tbl_IfInjuries)
        Me._tbl_JournalAnamnesis = New EntitySet(Of tbl_JournalAnamnesi)(AddressOf Me.attach_tbl_JournalAnamnesis, AddressOf Me.detach_tbl_JournalAnamnesis)
        ' The suffixed set is given the suffixed callbacks, and those write tbl_User1 on the child
        ' instead of tbl_User.
        Me._tbl_JournalAnamnesis1 = New EntitySet(Of tbl_JournalAnamnesi)(AddressOf Me.attach_tbl_JournalAnamnesis1, AddressOf Me.detach_tbl_JournalAnamnesis1)
        Me._tbl_JournalAttachments = New EntitySet(Of tbl_JournalAttachment)(AddressOf Me.attach_tbl_JournalAttachments, AddressOf Me.detach_tbl_JournalAttachments)
        Me._tbl_JournalFreeTexts = New EntitySet(Of tbl_JournalFreeText)(AddressOf Me.attach_tbl_JournalFreeTexts, AddressOf Me.detach_tbl_JournalFreeTexts)
        Me._tbl_JournalInvestigates = New EntitySet(Of tbl_JournalInvestigate)(AddressOf Me.attach_tbl_JournalInvestigates, AddressOf Me.detach_tbl_JournalInvestigates)
        Me._tbl_JournalInvestigates1 = New EntitySet(Of tbl_JournalInvestigate)(AddressOf Me.attach_tbl_JournalInvestigates1, AddressOf Me.detach_tbl_JournalInvestigates1)
        Me._tbl_JournalSectionTypes = New EntitySet(Of tbl_JournalSectionType)(AddressOf Me.attach_tbl_JournalSectionTypes, AddressOf Me.detach_tbl_JournalSectionTypes)
        Me._tbl_JournalStructureAttachmentTypes = New EntitySet(Of tbl_JournalStructureAttachmentType)(AddressOf Me.attach_tbl_JournalStructureAttachmentTypes, AddressOf Me.detach_tbl_JournalStructureAttachmentTypes)
        Me._tbl_JournalStructureDepartments = New EntitySet(Of tbl_JournalStructureDepartment)(AddressOf Me.attach_tbl_JournalStructureDepartments, AddressOf Me.detach_tbl_JournalStructureDepartments)
        Me._tbl_JournalStructureNodes = New EntitySet(Of tbl_JournalStructureNode)(AddressOf Me.attach_tbl_JournalStructureNodes, AddressOf Me.detach_tbl_JournalStructureNodes)
        Me._tbl_JournalStructureSchemas = New EntitySet(Of tbl_JournalStructureSchema)(AddressOf Me.attach_tbl_JournalStructureSchemas, AddressOf Me.detach_tbl_JournalStructureSchemas)
        Me._tbl_JournalTreatments = New EntitySet(Of tbl_JournalTreatment)(AddressOf Me.attach_tbl_JournalTreatments, AddressOf Me.detach_tbl_JournalTreatments)
        Me._tbl_JournalTreatments1 = New EntitySet(Of tbl_JournalTreatment)(AddressOf Me.attach_tbl_JournalTreatments1, AddressOf Me.detach_tbl_JournalTreatments1)
        Me._tbl_LabOrders = New EntitySet(Of tbl_LabOrder)(AddressOf Me.attach_tbl_LabOrders, AddressOf Me.detach_tbl_LabOrders)
        Me._tbl_LabResults = New EntitySet(Of tbl_LabResult)(AddressOf Me.attach_tbl_LabResults, AddressOf Me.detach_tbl_LabResults)
        Me._tbl_Offers = New EntitySet(Of tbl_Offer)(AddressOf Me.attach_tbl_Offers, AddressOf Me.detach_tbl_Offers)
        Me._tbl_RosterEmployees = New EntitySet(Of tbl_RosterEmployee)(AddressOf Me.attach_tbl_RosterEmployees, AddressOf Me.detach_tbl_RosterEmployees)
        Me._tbl_RosterFunctions = New EntitySet(Of tbl_RosterFunction)(AddressOf Me.attach_tbl_RosterFunctions, AddressOf Me.detach_tbl_RosterFunctions)
        Me._tbl_RTFDocumentContents = New EntitySet(Of tbl_RTFDocumentContent)(AddressOf Me.attach_tbl_RTFDocumentContents, AddressOf Me.detach_tbl_RTFDocumentContents)
        Me._tbl_RTFDocumentMetaDatas = New EntitySet(Of tbl_RTFDocumentMetaData)(AddressOf Me.attach_tbl_RTFDocumentMetaDatas, AddressOf Me.detach_tbl_RTFDocumentMetaDatas)
        Me._tbl_RTFDocumentMetaDatas1 = New EntitySet(Of tbl_RTFDocumentMetaData)(AddressOf Me.attach_tbl_RTFDocumentMetaDatas1, AddressOf Me.detach_tbl_RTFDocumentMetaDatas1)
        Me._tbl_Sales = New EntitySet(Of tbl_Sale)(AddressOf Me.attach_tbl_Sales, AddressOf Me.detach_tbl_Sales)
        Me._tbl_SMSUsers = New EntitySet(Of tbl_SMSUser)(AddressOf Me.attach_tbl_SMSUsers, AddressOf Me.detach_tbl_SMSUsers)
        Me._tbl_TaskNotifications = New EntitySet(Of tbl_TaskNotification)(AddressOf Me.attach_tbl_TaskNotifications, AddressOf Me.detach_tbl_TaskNotifications)
        Me._tbl_TimeReservations = New EntitySet(Of tbl_TimeReservation)(AddressOf Me.attach_tbl_TimeReservations, AddressOf Me.detach_tbl_TimeReservations)
        ' These link rows are what the organisational lookups filter by account client, so this
        ' set's callbacks also govern which department and clinic a user is seen under.
        Me._tbl_UserAccountClients = New EntitySet(Of tbl_UserAccountClient)(AddressOf Me.attach_tbl_UserAccountClients, AddressOf Me.detach_tbl_UserAccountClients)
        Me._tbl_UserApplicationStates = New EntitySet(Of tbl_UserApplicationState)(AddressOf Me.attach_tbl_UserApplicationStates, AddressOf Me.detach_tbl_UserApplicationStates)
        Me._tbl_ValidationErrors = New EntitySet(Of tbl_ValidationError)(AddressOf Me.attach_tbl_ValidationErrors, AddressOf Me.detach_tbl_ValidationErrors)
        Me._tbl_WorkTimes = New EntitySet(Of tbl_WorkTime)(AddressOf Me.attach_tbl_WorkTimes, AddressOf Me.detach_tbl_WorkTimes)
        Me._tbl_WorkTimeExceptions = New EntitySet(Of tbl_WorkTimeException)(AddressOf Me.attach_tbl_WorkTimeExceptions, AddressOf Me.detach_tbl_WorkTimeExceptions)
        Me._tbl_WsLogs = New EntitySet(Of tbl_WsLog)(AddressOf Me.attach_tbl_WsLogs, AddressOf Me.detach_tbl_WsLogs)
        Me._tbl_Visits = New EntitySet(Of tbl_Visit)(AddressOf Me.attach_tbl_Visits, AddressOf Me.detach_tbl_Visits)
        Me._tbl_LabOrderWs = New EntitySet(Of tbl_LabOrderW)(AddressOf Me.attach_tbl_LabOrderWs, AddressOf Me.detach_tbl_LabOrderWs)
        Me._tbl_LabConfigurationWs = New EntitySet(Of tbl_LabConfigurationW)(AddressOf Me.attach_tbl_LabConfigurationWs, AddressOf Me.detach_tbl_LabConfigurationWs)
        Me._tbl_LabResultWs = New EntitySet(Of tbl_LabResultW)(AddressOf Me.attach_tbl_LabResultWs, AddressOf Me.detach_tbl_LabResultWs)
        Me._tbl_HospitaliseTreatmentPlans = New EntitySet(Of tbl_HospitaliseTreatmentPlan)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlans, AddressOf Me.detach_tbl_HospitaliseTreatmentPlans)
        Me._tbl_HospitaliseTreatmentPlans1 = New EntitySet(Of tbl_HospitaliseTreatmentPlan)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlans1, AddressOf Me.detach_tbl_HospitaliseTreatmentPlans1)
        Me._tbl_HospitaliseMedicinePlans = New EntitySet(Of tbl_HospitaliseMedicinePlan)(AddressOf Me.attach_tbl_HospitaliseMedicinePlans, AddressOf Me.detach_tbl_HospitaliseMedicinePlans)
        Me._tbl_HospitaliseMedicinePlans1 = New EntitySet(Of tbl_HospitaliseMedicinePlan)(AddressOf Me.attach_tbl_HospitaliseMedicinePlans1, AddressOf Me.detach_tbl_HospitaliseMedicinePlans1)
        Me._tbl_JournalDiagnosis = New EntitySet(Of tbl_JournalDiagnosi)(AddressOf Me.attach_tbl_JournalDiagnosis, AddressOf Me.detach_tbl_JournalDiagnosis)
        Me._tbl_JournalDiagnosis1 = New EntitySet(Of tbl_JournalDiagnosi)(AddressOf Me.attach_tbl_JournalDiagnosis1, AddressOf Me.detach_tbl_JournalDiagnosis1)
        Me._tbl_BillSubs = New EntitySet(Of tbl_BillSub)(AddressOf Me.attach_tbl_BillSubs, AddressOf Me.detach_tbl_BillSubs)
        Me._tbl_Tasks = New EntitySet(Of tbl_Task)(AddressOf Me.attach_tbl_Tasks, AddressOf Me.detach_tbl_Tasks)
        Me._tbl_Tasks1 = New EntitySet(Of tbl_Task)(AddressOf Me.attach_tbl_Tasks1, AddressOf Me.detach_tbl_Tasks1)
        Me._tbl_JournalMedicines = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines, AddressOf Me.detach_tbl_JournalMedicines)
        Me._tbl_JournalMedicines1 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines1, AddressOf Me.detach_tbl_JournalMedicines1)
        ' The third JournalMedicine set is given the callbacks that write tbl_User2 on the child.
        Me._tbl_JournalMedicines2 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines2, AddressOf Me.detach_tbl_JournalMedicines2)
        Me._tbl_Journals = New EntitySet(Of tbl_Journal)(AddressOf Me.attach_tbl_Journals, AddressOf Me.detach_tbl_Journals)
        Me._tbl_HospitaliseMedicineWorklists = New EntitySet(Of tbl_HospitaliseMedicineWorklist)(AddressOf Me.attach_tbl_HospitaliseMedicineWorklists, AddressOf Me.detach_tbl_HospitaliseMedicineWorklists)
        Me._tbl_HospitaliseTreatmentWorklists = New EntitySet(Of tbl_HospitaliseTreatmentWorklist)(AddressOf Me.attach_tbl_HospitaliseTreatmentWorklists, AddressOf Me.detach_tbl_HospitaliseTreatmentWorklists)
        Me._tbl_Inseminations = New EntitySet(Of tbl_Insemination)(AddressOf Me.attach_tbl_Inseminations, AddressOf Me.detach_tbl_Inseminations)
        Me._tbl_HospitaliseTreatmentPlanTemplates = New EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlanTemplates, AddressOf Me.detach_tbl_HospitaliseTreatmentPlanTemplates)
        Me._tbl_HospitaliseTreatmentPlanTemplates1 = New EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlanTemplates1, AddressOf Me.detach_tbl_HospitaliseTreatmentPlanTemplates1)
        Me._tbl_HospitaliseMedicinePlanTemplates = New EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)(AddressOf Me.attach_tbl_HospitaliseMedicinePlanTemplates, AddressOf Me.detach_tbl_HospitaliseMedicinePlanTemplates)
        Me._tbl_HospitaliseMedicinePlanTemplates1 = New EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)(AddressOf Me.attach_tbl_HospitaliseMedicinePlanTemplates1, AddressOf Me.detach_tbl_HospitaliseMedicinePlanTemplates1)
        ' This is the last set, and each EntitySet field declared above is created here, so none
        ' of the association getters returns Nothing.
        Me._tbl_Customers = New EntitySet(Of tbl_Customer)(AddressOf Me.attach_tbl_Customers, AddressOf Me.detach_tbl_Customers)
        ' For a user created with New, nothing is loaded behind these references, so each
        ' reference getter returns Nothing until a value is assigned.
        Me._tbl_Country = CType(Nothing, EntityRef(Of tbl_Country))
        Me._tbl_UserRoleName = CType(Nothing, EntityRef(Of tbl_UserRoleName))
        Me._tbl_UserTitle = CType(Nothing, EntityRef(Of tbl_UserTitle))
        Me._tbl_UserType = CType(Nothing, EntityRef(Of tbl_UserType))
        Me._tbl_ZipCode = CType(Nothing, EntityRef(Of tbl_ZipCode))
    End Sub

    ''' <summary>
    ''' This is the primary key, generated by the database. AutoSync.OnInsert makes LINQ to SQL read
    ''' the new value back after the insert, so a new user has 0 here until SubmitChanges.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Every mapped setter compares first, so writing the current value raises no events
            ' and is not tracked as a change.
            If ((Me._col_ID = value) = False) Then
                ' PropertyChanging has to fire before the field is written. The change tracker
                ' copies the entity's original values when it sees this event, so if the field
                ' were written first, the new value would be recorded as the original.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a foreign key to tbl_Country.col_Culturename, not to an ID column, so it holds a
    ''' culture name of at most five characters.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_LanguageCode", DbType:="NVarChar(5)")>
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals is ordinal and case-sensitive and accepts Nothing on either
            ' side. Changing only the case of the code therefore counts as a change.
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                ' Once the country reference has been loaded or assigned, the key can no longer be
                ' set directly. ForeignKeyReferenceAlreadyHasValueException is thrown, and the
                ' change has to go through tbl_Country instead.
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    ' The check comes before SendPropertyChanging, so a throw here leaves the
                    ' field, both events and the change tracker untouched.
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No reference check is needed here, because no association in this class uses col_UserID as
    ''' its key. The value can be changed at any time, loaded or not.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so setting Nothing over Nothing
            ' raises no events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserRoleNameID", DbType:="Int")>
    Public Property col_UserRoleNameID() As Nullable(Of Integer)
        Get
            Return Me._col_UserRoleNameID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserRoleNameID.Equals(value) = False) Then
                ' The same rule as col_LanguageCode applies: once tbl_UserRoleName is loaded or
                ' assigned, set the reference rather than this key.
                If Me._tbl_UserRoleName.HasLoadedOrAssignedValue Then
                    ' After a role with col_ID 5 is assigned through tbl_UserRoleName, the key
                    ' holds 5. Setting col_UserRoleNameID to 5 then does nothing, because the
                    ' equality test returns first, while setting 6 throws.
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserRoleNameID = value
                Me.SendPropertyChanged("col_UserRoleNameID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserTitleID", DbType:="Int")>
    Public Property col_UserTitleID() As Nullable(Of Integer)
        Get
            Return Me._col_UserTitleID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserTitleID.Equals(value) = False) Then
                ' Once tbl_UserTitle is loaded or assigned, this key can only change through that
                ' reference.
                If Me._tbl_UserTitle.HasLoadedOrAssignedValue Then
                    ' A new user can move this key freely, for example from Nothing to 3. Once the
                    ' reference has been loaded, for example by reading tbl_UserTitle on a user
                    ' fetched with deferred loading, the same kind of assignment throws.
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserTitleID = value
                Me.SendPropertyChanged("col_UserTitleID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserTypeID", DbType:="Int")>
    Public Property col_UserTypeID() As Nullable(Of Integer)
        Get
            Return Me._col_UserTypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserTypeID.Equals(value) = False) Then
                ' Once tbl_UserType is loaded or assigned, this key can only change through that
                ' reference.
                If Me._tbl_UserType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserTypeID = value
                Me.SendPropertyChanged("col_UserTypeID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ZipCodeID", DbType:="Int")>
    Public Property col_ZipCodeID() As Nullable(Of Integer)
        Get
            Return Me._col_ZipCodeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_ZipCodeID.Equals(value) = False) Then
                ' Once tbl_ZipCode is loaded or assigned, this key can only change through that
                ' reference.
                If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ZipCodeID = value
                Me.SendPropertyChanged("col_ZipCodeID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not enforce the 1000-character limit given in DbType. A longer value is
    ''' accepted here and first meets the column's limit when it is written to the database.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(1000)")>
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_EndDate", DbType:="DateTime")>
    Public Property col_EndDate() As Nullable(Of Date)
        Get
            Return Me._col_EndDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Nullable(Of Date).Equals compares the full date and time, so setting the same date
            ' with a different time of day counts as a change and raises both events.
            If (Me._col_EndDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_EndDate = value
                Me.SendPropertyChanged("col_EndDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is NOT NULL. A new user has 0 here unless it is set.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_IsEconomicResponsible", DbType:="Int NOT NULL")>
    Public Property col_IsEconomicResponsible() As Integer
        Get
            Return Me._col_IsEconomicResponsible
        End Get
        Set(ByVal value As Integer)
            ' A plain Integer comparison. Setting 0 on a new user raises no events, because 0 is
            ' already the field's value.
            If ((Me._col_IsEconomicResponsible = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsEconomicResponsible = value
                Me.SendPropertyChanged("col_IsEconomicResponsible")
            End If
        End Set
    End Property

    ''' <summary>
    ''' HasRightsToPrescribe reads this when the enterprise country code is "no". Zero denies the
    ''' right, and any other value passes that step.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_IsResponsiblePersonal", DbType:="Int NOT NULL")>
    Public Property col_IsResponsiblePersonal() As Integer
        Get
            Return Me._col_IsResponsiblePersonal
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsResponsiblePersonal = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsResponsiblePersonal = value
                Me.SendPropertyChanged("col_IsResponsiblePersonal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing and 0 are different values here, so changing Nothing to 0 is a change and raises
    ''' both events.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_IsUsingTimeReservation", DbType:="Int")>
    Public Property col_IsUsingTimeReservation() As Nullable(Of Integer)
        Get
            Return Me._col_IsUsingTimeReservation
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_IsUsingTimeReservation.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsUsingTimeReservation = value
                Me.SendPropertyChanged("col_IsUsingTimeReservation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LoggedInUser returns this column for the session's user, so a Nothing stored here comes back
    ''' from that property as Nothing.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(100)")>
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_PasswordExpires", DbType:="DateTime")>
    Public Property col_PasswordExpires() As Nullable(Of Date)
        Get
            Return Me._col_PasswordExpires
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_PasswordExpires.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PasswordExpires = value
                Me.SendPropertyChanged("col_PasswordExpires")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds at most eight characters, and the "no" prescribing rule needs 7 or 8.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_PrescriptionIDNo", DbType:="NVarChar(8)")>
    Public Property col_PrescriptionIDNo() As String
        Get
            Return Me._col_PrescriptionIDNo
        End Get
        Set(ByVal value As String)
            ' The comparison is ordinal, so "1234567" and "1234567 " are different values. The
            ' trailing space is kept and also counts toward the length test in
            ' HasRightsToPrescribe.
            If (String.Equals(Me._col_PrescriptionIDNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PrescriptionIDNo = value
                Me.SendPropertyChanged("col_PrescriptionIDNo")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_StartDate", DbType:="DateTime")>
    Public Property col_StartDate() As Nullable(Of Date)
        Get
            Return Me._col_StartDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_StartDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StartDate = value
                Me.SendPropertyChanged("col_StartDate")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserLdapName", DbType:="NVarChar(50)")>
    Public Property col_UserLdapName() As String
        Get
            Return Me._col_UserLdapName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_UserLdapName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserLdapName = value
                Me.SendPropertyChanged("col_UserLdapName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is NOT NULL in the database, and CanBeNull:=False declares the same to LINQ to
    ''' SQL. A user therefore needs a value here before it is submitted.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_UserName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_UserName() As String
        Get
            Return Me._col_UserName
        End Get
        Set(ByVal value As String)
            ' A Nothing value passes this setter unchecked. The NOT NULL rule is left to the
            ' mapping and the database.
            If (String.Equals(Me._col_UserName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserName = value
                Me.SendPropertyChanged("col_UserName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds at most five characters, and the "se" prescribing rule needs 3 to 5.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_VetDepNo", DbType:="NVarChar(5)")>
    Public Property col_VetDepNo() As String
        Get
            Return Me._col_VetDepNo
        End Get
        Set(ByVal value As String)
            ' "AB 12" has five characters and passes the "se" prescribing rule, space included.
            ' The setter itself accepts any length.
            If (String.Equals(Me._col_VetDepNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_VetDepNo = value
                Me.SendPropertyChanged("col_VetDepNo")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_VisitAddress", DbType:="NVarChar(1000)")>
    Public Property col_VisitAddress() As String
        Get
            Return Me._col_VisitAddress
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_VisitAddress, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_VisitAddress = value
                Me.SendPropertyChanged("col_VisitAddress")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Bit column maps to Nullable(Of Boolean), so Nothing, False and True are three distinct
    ''' values, and setting False over Nothing raises both events.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_RequestLivestock", DbType:="Bit")>
    Public Property col_RequestLivestock() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestLivestock
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestLivestock.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestLivestock = value
                Me.SendPropertyChanged("col_RequestLivestock")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForConsiderTreated", DbType:="Bit")>
    Public Property col_RequestReadyForConsiderTreated() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForConsiderTreated
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForConsiderTreated.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForConsiderTreated = value
                Me.SendPropertyChanged("col_RequestReadyForConsiderTreated")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForDehorning", DbType:="Bit")>
    Public Property col_RequestReadyForDehorning() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForDehorning
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForDehorning.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForDehorning = value
                Me.SendPropertyChanged("col_RequestReadyForDehorning")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForDryingOffTreatment", DbType:="Bit")>
    Public Property col_RequestReadyForDryingOffTreatment() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForDryingOffTreatment
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForDryingOffTreatment.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForDryingOffTreatment = value
                Me.SendPropertyChanged("col_RequestReadyForDryingOffTreatment")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForHighCellcount", DbType:="Bit")>
    Public Property col_RequestReadyForHighCellcount() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForHighCellcount
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForHighCellcount.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForHighCellcount = value
                Me.SendPropertyChanged("col_RequestReadyForHighCellcount")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForInsemination", DbType:="Bit")>
    Public Property col_RequestReadyForInsemination() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForInsemination
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForInsemination.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForInsemination = value
                Me.SendPropertyChanged("col_RequestReadyForInsemination")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForParasiticTreatment", DbType:="Bit")>
    Public Property col_RequestReadyForParasiticTreatment() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForParasiticTreatment
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForParasiticTreatment.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForParasiticTreatment = value
                Me.SendPropertyChanged("col_RequestReadyForParasiticTreatment")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForPregnancyTest", DbType:="Bit")>
    Public Property col_RequestReadyForPregnancyTest() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForPregnancyTest
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForPregnancyTest.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForPregnancyTest = value
                Me.SendPropertyChanged("col_RequestReadyForPregnancyTest")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForTeatSampling", DbType:="Bit")>
    Public Property col_RequestReadyForTeatSampling() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForTeatSampling
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForTeatSampling.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForTeatSampling = value
                Me.SendPropertyChanged("col_RequestReadyForTeatSampling")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RequestReadyForVaccination", DbType:="Bit")>
    Public Property col_RequestReadyForVaccination() As Nullable(Of Boolean)
        Get
            Return Me._col_RequestReadyForVaccination
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_RequestReadyForVaccination.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RequestReadyForVaccination = value
                Me.SendPropertyChanged("col_RequestReadyForVaccination")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_TinePassword", DbType:="NVarChar(100)")>
    Public Property col_TinePassword() As String
        Get
            Return Me._col_TinePassword
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TinePassword, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TinePassword = value
                Me.SendPropertyChanged("col_TinePassword")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_TineUsername", DbType:="NVarChar(100)")>
    Public Property col_TineUsername() As String
        Get
            Return Me._col_TineUsername
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TineUsername, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TineUsername = value
                Me.SendPropertyChanged("col_TineUsername")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_SemenContainerNumber", DbType:="NVarChar(5)")>
    Public Property col_SemenContainerNumber() As String
        Get
            Return Me._col_SemenContainerNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SemenContainerNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SemenContainerNumber = value
                Me.SendPropertyChanged("col_SemenContainerNumber")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_IsLdapUser", DbType:="Int")>
    Public Property col_IsLdapUser() As Nullable(Of Integer)
        Get
            Return Me._col_IsLdapUser
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_IsLdapUser.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsLdapUser = value
                Me.SendPropertyChanged("col_IsLdapUser")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_LogoutInactiveTime", DbType:="Int")>
    Public Property col_LogoutInactiveTime() As Nullable(Of Integer)
        Get
            Return Me._col_LogoutInactiveTime
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_LogoutInactiveTime.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LogoutInactiveTime = value
                Me.SendPropertyChanged("col_LogoutInactiveTime")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_LoginSelection", DbType:="Int")>
    Public Property col_LoginSelection() As Nullable(Of Integer)
        Get
            Return Me._col_LoginSelection
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_LoginSelection.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LoginSelection = value
                Me.SendPropertyChanged("col_LoginSelection")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_DHPPinCode", DbType:="NVarChar(50)")>
    Public Property col_DHPPinCode() As String
        Get
            Return Me._col_DHPPinCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DHPPinCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DHPPinCode = value
                Me.SendPropertyChanged("col_DHPPinCode")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_DHPProdRegUserCode", DbType:="NVarChar(50)")>
    Public Property col_DHPProdRegUserCode() As String
        Get
            Return Me._col_DHPProdRegUserCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DHPProdRegUserCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DHPProdRegUserCode = value
                Me.SendPropertyChanged("col_DHPProdRegUserCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is VarChar, which is non-Unicode, unlike the NVarChar string columns of this
    ''' class, so the database stores the value in its code page. The setter does not check the
    ''' characters.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_PreferredSkin", DbType:="VarChar(50)")>
    Public Property col_PreferredSkin() As String
        Get
            Return Me._col_PreferredSkin
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PreferredSkin, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PreferredSkin = value
                Me.SendPropertyChanged("col_PreferredSkin")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ShowBarItems", DbType:="Int")>
    Public Property col_ShowBarItems() As Nullable(Of Integer)
        Get
            Return Me._col_ShowBarItems
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_ShowBarItems.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ShowBarItems = value
                Me.SendPropertyChanged("col_ShowBarItems")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_IsAccountsViewEditingEnabled", DbType:="Bit")>
    Public Property col_IsAccountsViewEditingEnabled() As Nullable(Of Boolean)
        Get
            Return Me._col_IsAccountsViewEditingEnabled
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_IsAccountsViewEditingEnabled.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsAccountsViewEditingEnabled = value
                Me.SendPropertyChanged("col_IsAccountsViewEditingEnabled")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_RDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is NOT NULL. A new user has 0 here unless it is set.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_Mobiltype", DbType:="Int NOT NULL")>
    Public Property col_Mobiltype() As Integer
        Get
            Return Me._col_Mobiltype
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Mobiltype = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Mobiltype = value
                Me.SendPropertyChanged("col_Mobiltype")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_PyramidionID", DbType:="Int")>
    Public Property col_PyramidionID() As Nullable(Of Integer)
        Get
            Return Me._col_PyramidionID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_PyramidionID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PyramidionID = value
                Me.SendPropertyChanged("col_PyramidionID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is compared ordinally and stored as given. No other member of this class reads or
    ''' transforms it.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_PasswordHash", DbType:="NVarChar(150)")>
    Public Property col_PasswordHash() As String
        Get
            Return Me._col_PasswordHash
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PasswordHash, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PasswordHash = value
                Me.SendPropertyChanged("col_PasswordHash")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each association property maps this user's col_ID to the child column named in OtherKey.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_AgriaClaim", Storage:="_tbl_AgriaClaims", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_AgriaClaims() As EntitySet(Of tbl_AgriaClaim)
        Get
            ' Every call returns the same EntitySet created in the constructor. The setter only
            ' refills that instance, so a reference a caller holds stays current.
            Return Me._tbl_AgriaClaims
        End Get
        Set(ByVal value As EntitySet(Of tbl_AgriaClaim))
            ' Assign fills the existing set from the given items. The set instance created in the
            ' constructor, with its callbacks, is kept.
            Me._tbl_AgriaClaims.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' col_ResponsibleUserID is the child column for many of the unsuffixed sets here. Each of
    ''' those children points back through its own tbl_User property.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_Appointment", Storage:="_tbl_Appointments", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_Appointments() As EntitySet(Of tbl_Appointment)
        Get
            Return Me._tbl_Appointments
        End Get
        Set(ByVal value As EntitySet(Of tbl_Appointment))
            Me._tbl_Appointments.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' This set is the source for the preferred e-mail and telephone lookups, and its rows link by
    ''' col_RefUserID.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_ContactUser", Storage:="_tbl_ContactUsers", ThisKey:="col_ID", OtherKey:="col_RefUserID")>
    Public Property tbl_ContactUsers() As EntitySet(Of tbl_ContactUser)
        Get
            ' The lookups run Any, First and FirstOrDefault on this same instance, so rows added
            ' in code but not yet submitted take part in the preferred e-mail and telephone
            ' results.
            Return Me._tbl_ContactUsers
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactUser))
            Me._tbl_ContactUsers.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_CustomerContactLog", Storage:="_tbl_CustomerContactLogs", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_CustomerContactLogs() As EntitySet(Of tbl_CustomerContactLog)
        Get
            Return Me._tbl_CustomerContactLogs
        End Get
        Set(ByVal value As EntitySet(Of tbl_CustomerContactLog))
            Me._tbl_CustomerContactLogs.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseDailyNote", Storage:="_tbl_HospitaliseDailyNotes", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_HospitaliseDailyNotes() As EntitySet(Of tbl_HospitaliseDailyNote)
        Get
            Return Me._tbl_HospitaliseDailyNotes
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseDailyNote))
            Me._tbl_HospitaliseDailyNotes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' This child links by col_WrittenByUserID rather than col_ResponsibleUserID, and its tbl_User
    ''' property follows that column.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseObservation", Storage:="_tbl_HospitaliseObservations", ThisKey:="col_ID", OtherKey:="col_WrittenByUserID")>
    Public Property tbl_HospitaliseObservations() As EntitySet(Of tbl_HospitaliseObservation)
        Get
            Return Me._tbl_HospitaliseObservations
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseObservation))
            Me._tbl_HospitaliseObservations.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_IfInjury", Storage:="_tbl_IfInjuries", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_IfInjuries() As EntitySet(Of tbl_IfInjury)
        Get
            Return Me._tbl_IfInjuries
        End Get
        Set(ByVal value As EntitySet(Of tbl_IfInjury))
            Me._tbl_IfInjuries.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_JournalAnamnesis follows col_UserID and pairs with the child's tbl_User.
    ''' tbl_JournalAnamnesis1 follows col_ResponsibleUserID and pairs with tbl_User1. The other
    ''' suffixed sets follow the same pattern.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_JournalAnamnesi", Storage:="_tbl_JournalAnamnesis", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_JournalAnamnesis() As EntitySet(Of tbl_JournalAnamnesi)
        Get
            Return Me._tbl_JournalAnamnesis
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalAnamnesi))
            Me._tbl_JournalAnamnesis.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalAnamnesi1", Storage:="_tbl_JournalAnamnesis1", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_JournalAnamnesis1() As EntitySet(Of tbl_JournalAnamnesi)
        Get
            Return Me._tbl_JournalAnamnesis1
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalAnamnesi))
            Me._tbl_JournalAnamnesis1.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalAttachment", Storage:="_tbl_JournalAttachments", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_JournalAttachments() As EntitySet(Of tbl_JournalAttachment)
        Get
            Return Me._tbl_JournalAttachments
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalAttachment))
            Me._tbl_JournalAttachments.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalFreeText", Storage:="_tbl_JournalFreeTexts", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_JournalFreeTexts() As EntitySet(Of tbl_JournalFreeText)
        Get
            Return Me._tbl_JournalFreeTexts
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalFreeText))
            Me._tbl_JournalFreeTexts.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalInvestigate", Storage:="_tbl_JournalInvestigates", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_JournalInvestigates() As EntitySet(Of tbl_JournalInvestigate)
        Get
            Return Me._tbl_JournalInvestigates
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalInvestigate))
            Me._tbl_JournalInvestigates.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the anamnesis sets, the unsuffixed tbl_JournalInvestigates follows
    ''' col_ResponsibleUserID here, and this suffixed set follows col_UserID and pairs with the
    ''' child's tbl_User1.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_JournalInvestigate1", Storage:="_tbl_JournalInvestigates1", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_JournalInvestigates1() As EntitySet(Of tbl_JournalInvestigate)
        Get
            Return Me._tbl_JournalInvestigates1
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalInvestigate))
            Me._tbl_JournalInvestigates1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The journal structure sets link by a child column spelled col_UserId, not col_UserID.
    ''' OtherKey is taken as the child's member name as written.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_JournalSectionType", Storage:="_tbl_JournalSectionTypes", ThisKey:="col_ID", OtherKey:="col_UserId")>
    Public Property tbl_JournalSectionTypes() As EntitySet(Of tbl_JournalSectionType)
        Get
            Return Me._tbl_JournalSectionTypes
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalSectionType))
            Me._tbl_JournalSectionTypes.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalStructureAttachmentType", Storage:="_tbl_JournalStructureAttachmentTypes", ThisKey:="col_ID", OtherKey:="col_UserId")>
    Public Property tbl_JournalStructureAttachmentTypes() As EntitySet(Of tbl_JournalStructureAttachmentType)
        Get
            Return Me._tbl_JournalStructureAttachmentTypes
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalStructureAttachmentType))
            Me._tbl_JournalStructureAttachmentTypes.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalStructureDepartment", Storage:="_tbl_JournalStructureDepartments", ThisKey:="col_ID", OtherKey:="col_UserId")>
    Public Property tbl_JournalStructureDepartments() As EntitySet(Of tbl_JournalStructureDepartment)
        Get
            Return Me._tbl_JournalStructureDepartments
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalStructureDepartment))
            Me._tbl_JournalStructureDepartments.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalStructureNode", Storage:="_tbl_JournalStructureNodes", ThisKey:="col_ID", OtherKey:="col_UserId")>
    Public Property tbl_JournalStructureNodes() As EntitySet(Of tbl_JournalStructureNode)
        Get
            Return Me._tbl_JournalStructureNodes
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalStructureNode))
            Me._tbl_JournalStructureNodes.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalStructureSchema", Storage:="_tbl_JournalStructureSchemas", ThisKey:="col_ID", OtherKey:="col_UserId")>
    Public Property tbl_JournalStructureSchemas() As EntitySet(Of tbl_JournalStructureSchema)
        Get
            Return Me._tbl_JournalStructureSchemas
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalStructureSchema))
            Me._tbl_JournalStructureSchemas.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalTreatment", Storage:="_tbl_JournalTreatments", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_JournalTreatments() As EntitySet(Of tbl_JournalTreatment)
        Get
            Return Me._tbl_JournalTreatments
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalTreatment))
            Me._tbl_JournalTreatments.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' For treatments, the unsuffixed set follows col_UserID and this one follows
    ''' col_ResponsibleUserID, so the child's tbl_User1 is the responsible-user side.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_JournalTreatment1", Storage:="_tbl_JournalTreatments1", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_JournalTreatments1() As EntitySet(Of tbl_JournalTreatment)
        Get
            Return Me._tbl_JournalTreatments1
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalTreatment))
            Me._tbl_JournalTreatments1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Lab orders link by col_OrderedByUserID, and tbl_LabOrderWs further down uses the same child
    ''' column name on its own table.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_LabOrder", Storage:="_tbl_LabOrders", ThisKey:="col_ID", OtherKey:="col_OrderedByUserID")>
    Public Property tbl_LabOrders() As EntitySet(Of tbl_LabOrder)
        Get
            Return Me._tbl_LabOrders
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabOrder))
            Me._tbl_LabOrders.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_LabResult", Storage:="_tbl_LabResults", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_LabResults() As EntitySet(Of tbl_LabResult)
        Get
            Return Me._tbl_LabResults
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResult))
            Me._tbl_LabResults.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_Offer", Storage:="_tbl_Offers", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_Offers() As EntitySet(Of tbl_Offer)
        Get
            Return Me._tbl_Offers
        End Get
        Set(ByVal value As EntitySet(Of tbl_Offer))
            Me._tbl_Offers.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_RosterEmployee", Storage:="_tbl_RosterEmployees", ThisKey:="col_ID", OtherKey:="col_RefUserID")>
    Public Property tbl_RosterEmployees() As EntitySet(Of tbl_RosterEmployee)
        Get
            Return Me._tbl_RosterEmployees
        End Get
        Set(ByVal value As EntitySet(Of tbl_RosterEmployee))
            Me._tbl_RosterEmployees.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Roster functions link by col_ImportedUserID, so the user in this set is whoever that column
    ''' names, not a responsible user.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_RosterFunction", Storage:="_tbl_RosterFunctions", ThisKey:="col_ID", OtherKey:="col_ImportedUserID")>
    Public Property tbl_RosterFunctions() As EntitySet(Of tbl_RosterFunction)
        Get
            Return Me._tbl_RosterFunctions
        End Get
        Set(ByVal value As EntitySet(Of tbl_RosterFunction))
            Me._tbl_RosterFunctions.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_RTFDocumentContent", Storage:="_tbl_RTFDocumentContents", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_RTFDocumentContents() As EntitySet(Of tbl_RTFDocumentContent)
        Get
            Return Me._tbl_RTFDocumentContents
        End Get
        Set(ByVal value As EntitySet(Of tbl_RTFDocumentContent))
            Me._tbl_RTFDocumentContents.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_RTFDocumentMetaData", Storage:="_tbl_RTFDocumentMetaDatas", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_RTFDocumentMetaDatas() As EntitySet(Of tbl_RTFDocumentMetaData)
        Get
            Return Me._tbl_RTFDocumentMetaDatas
        End Get
        Set(ByVal value As EntitySet(Of tbl_RTFDocumentMetaData))
            Me._tbl_RTFDocumentMetaDatas.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' This set follows col_PrintedBy and pairs with the child's tbl_User1.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_RTFDocumentMetaData1", Storage:="_tbl_RTFDocumentMetaDatas1", ThisKey:="col_ID", OtherKey:="col_PrintedBy")>
    Public Property tbl_RTFDocumentMetaDatas1() As EntitySet(Of tbl_RTFDocumentMetaData)
        Get
            Return Me._tbl_RTFDocumentMetaDatas1
        End Get
        Set(ByVal value As EntitySet(Of tbl_RTFDocumentMetaData))
            Me._tbl_RTFDocumentMetaDatas1.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_Sale", Storage:="_tbl_Sales", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_Sales() As EntitySet(Of tbl_Sale)
        Get
            Return Me._tbl_Sales
        End Get
        Set(ByVal value As EntitySet(Of tbl_Sale))
            Me._tbl_Sales.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Both tbl_SMSUser and tbl_ValidationError link to users by a column named col_MobileUserID,
    ''' each on its own table.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_SMSUser", Storage:="_tbl_SMSUsers", ThisKey:="col_ID", OtherKey:="col_MobileUserID")>
    Public Property tbl_SMSUsers() As EntitySet(Of tbl_SMSUser)
        Get
            Return Me._tbl_SMSUsers
        End Get
        Set(ByVal value As EntitySet(Of tbl_SMSUser))
            Me._tbl_SMSUsers.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_TaskNotification", Storage:="_tbl_TaskNotifications", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_TaskNotifications() As EntitySet(Of tbl_TaskNotification)
        Get
            Return Me._tbl_TaskNotifications
        End Get
        Set(ByVal value As EntitySet(Of tbl_TaskNotification))
            Me._tbl_TaskNotifications.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_TimeReservation", Storage:="_tbl_TimeReservations", ThisKey:="col_ID", OtherKey:="col_TimeReservationUserID")>
    Public Property tbl_TimeReservations() As EntitySet(Of tbl_TimeReservation)
        Get
            Return Me._tbl_TimeReservations
        End Get
        Set(ByVal value As EntitySet(Of tbl_TimeReservation))
            Me._tbl_TimeReservations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' These are the link rows used by the organisational lookups, which filter them by the
    ''' session's account client ID.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_UserAccountClient", Storage:="_tbl_UserAccountClients", ThisKey:="col_ID", OtherKey:="col_RefUserID")>
    Public Property tbl_UserAccountClients() As EntitySet(Of tbl_UserAccountClient)
        Get
            Return Me._tbl_UserAccountClients
        End Get
        Set(ByVal value As EntitySet(Of tbl_UserAccountClient))
            Me._tbl_UserAccountClients.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_UserApplicationState", Storage:="_tbl_UserApplicationStates", ThisKey:="col_ID", OtherKey:="col_StateUserID")>
    Public Property tbl_UserApplicationStates() As EntitySet(Of tbl_UserApplicationState)
        Get
            Return Me._tbl_UserApplicationStates
        End Get
        Set(ByVal value As EntitySet(Of tbl_UserApplicationState))
            Me._tbl_UserApplicationStates.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_ValidationError", Storage:="_tbl_ValidationErrors", ThisKey:="col_ID", OtherKey:="col_MobileUserID")>
    Public Property tbl_ValidationErrors() As EntitySet(Of tbl_ValidationError)
        Get
            Return Me._tbl_ValidationErrors
        End Get
        Set(ByVal value As EntitySet(Of tbl_ValidationError))
            Me._tbl_ValidationErrors.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_WorkTime", Storage:="_tbl_WorkTimes", ThisKey:="col_ID", OtherKey:="col_WorkTimeUserID")>
    Public Property tbl_WorkTimes() As EntitySet(Of tbl_WorkTime)
        Get
            Return Me._tbl_WorkTimes
        End Get
        Set(ByVal value As EntitySet(Of tbl_WorkTime))
            Me._tbl_WorkTimes.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_WorkTimeException", Storage:="_tbl_WorkTimeExceptions", ThisKey:="col_ID", OtherKey:="col_WorkTimeExceptionUserID")>
    Public Property tbl_WorkTimeExceptions() As EntitySet(Of tbl_WorkTimeException)
        Get
            Return Me._tbl_WorkTimeExceptions
        End Get
        Set(ByVal value As EntitySet(Of tbl_WorkTimeException))
            Me._tbl_WorkTimeExceptions.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_WsLog", Storage:="_tbl_WsLogs", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_WsLogs() As EntitySet(Of tbl_WsLog)
        Get
            Return Me._tbl_WsLogs
        End Get
        Set(ByVal value As EntitySet(Of tbl_WsLog))
            Me._tbl_WsLogs.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_Visit", Storage:="_tbl_Visits", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_Visits() As EntitySet(Of tbl_Visit)
        Get
            Return Me._tbl_Visits
        End Get
        Set(ByVal value As EntitySet(Of tbl_Visit))
            Me._tbl_Visits.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_LabOrderW", Storage:="_tbl_LabOrderWs", ThisKey:="col_ID", OtherKey:="col_OrderedByUserID")>
    Public Property tbl_LabOrderWs() As EntitySet(Of tbl_LabOrderW)
        Get
            Return Me._tbl_LabOrderWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabOrderW))
            Me._tbl_LabOrderWs.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_LabConfigurationW", Storage:="_tbl_LabConfigurationWs", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_LabConfigurationWs() As EntitySet(Of tbl_LabConfigurationW)
        Get
            Return Me._tbl_LabConfigurationWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabConfigurationW))
            Me._tbl_LabConfigurationWs.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_LabResultW", Storage:="_tbl_LabResultWs", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_LabResultWs() As EntitySet(Of tbl_LabResultW)
        Get
            Return Me._tbl_LabResultWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResultW))
            Me._tbl_LabResultWs.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseTreatmentPlan", Storage:="_tbl_HospitaliseTreatmentPlans", ThisKey:="col_ID", OtherKey:="col_WrittenByUserID")>
    Public Property tbl_HospitaliseTreatmentPlans() As EntitySet(Of tbl_HospitaliseTreatmentPlan)
        Get
            Return Me._tbl_HospitaliseTreatmentPlans
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseTreatmentPlan))
            Me._tbl_HospitaliseTreatmentPlans.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseTreatmentPlan1", Storage:="_tbl_HospitaliseTreatmentPlans1", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_HospitaliseTreatmentPlans1() As EntitySet(Of tbl_HospitaliseTreatmentPlan)
        Get
            Return Me._tbl_HospitaliseTreatmentPlans1
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseTreatmentPlan))
            Me._tbl_HospitaliseTreatmentPlans1.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseMedicinePlan", Storage:="_tbl_HospitaliseMedicinePlans", ThisKey:="col_ID", OtherKey:="col_WrittenByUserID")>
    Public Property tbl_HospitaliseMedicinePlans() As EntitySet(Of tbl_HospitaliseMedicinePlan)
        Get
            Return Me._tbl_HospitaliseMedicinePlans
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicinePlan))
            Me._tbl_HospitaliseMedicinePlans.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseMedicinePlan1", Storage:="_tbl_HospitaliseMedicinePlans1", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_HospitaliseMedicinePlans1() As EntitySet(Of tbl_HospitaliseMedicinePlan)
        Get
            Return Me._tbl_HospitaliseMedicinePlans1
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicinePlan))
            Me._tbl_HospitaliseMedicinePlans1.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalDiagnosi", Storage:="_tbl_JournalDiagnosis", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_JournalDiagnosis() As EntitySet(Of tbl_JournalDiagnosi)
        Get
            Return Me._tbl_JournalDiagnosis
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalDiagnosi))
            Me._tbl_JournalDiagnosis.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalDiagnosi1", Storage:="_tbl_JournalDiagnosis1", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_JournalDiagnosis1() As EntitySet(Of tbl_JournalDiagnosi)
        Get
            Return Me._tbl_JournalDiagnosis1
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalDiagnosi))
            Me._tbl_JournalDiagnosis1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Bill lines link by col_AccountUserID. Adding one here sets the line's tbl_User, which is the
    ''' side of that column.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_BillSub", Storage:="_tbl_BillSubs", ThisKey:="col_ID", OtherKey:="col_AccountUserID")>
    Public Property tbl_BillSubs() As EntitySet(Of tbl_BillSub)
        Get
            Return Me._tbl_BillSubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_BillSub))
            Me._tbl_BillSubs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_Tasks follows col_AssignedToUserID and tbl_Tasks1 follows col_CompletedByUserID. Each
    ''' one sets a different reference on the task.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_Task", Storage:="_tbl_Tasks", ThisKey:="col_ID", OtherKey:="col_AssignedToUserID")>
    Public Property tbl_Tasks() As EntitySet(Of tbl_Task)
        Get
            Return Me._tbl_Tasks
        End Get
        Set(ByVal value As EntitySet(Of tbl_Task))
            Me._tbl_Tasks.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_Task1", Storage:="_tbl_Tasks1", ThisKey:="col_ID", OtherKey:="col_CompletedByUserID")>
    Public Property tbl_Tasks1() As EntitySet(Of tbl_Task)
        Get
            Return Me._tbl_Tasks1
        End Get
        Set(ByVal value As EntitySet(Of tbl_Task))
            Me._tbl_Tasks1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_JournalMedicine has three sets here, for col_UserID, col_ResponsibleUserID and
    ''' col_AdministeredByUserID. They pair with tbl_User, tbl_User1 and tbl_User2 on the child.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_JournalMedicine", Storage:="_tbl_JournalMedicines", ThisKey:="col_ID", OtherKey:="col_UserID")>
    Public Property tbl_JournalMedicines() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalMedicine1", Storage:="_tbl_JournalMedicines1", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_JournalMedicines1() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines1
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines1.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_JournalMedicine2", Storage:="_tbl_JournalMedicines2", ThisKey:="col_ID", OtherKey:="col_AdministeredByUserID")>
    Public Property tbl_JournalMedicines2() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines2
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines2.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_Journal", Storage:="_tbl_Journals", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_Journals() As EntitySet(Of tbl_Journal)
        Get
            Return Me._tbl_Journals
        End Get
        Set(ByVal value As EntitySet(Of tbl_Journal))
            Me._tbl_Journals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The medicine and treatment worklists both link by col_AdministeredByUserID, each through the
    ''' child's tbl_User.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_HospitaliseMedicineWorklists", ThisKey:="col_ID", OtherKey:="col_AdministeredByUserID")>
    Public Property tbl_HospitaliseMedicineWorklists() As EntitySet(Of tbl_HospitaliseMedicineWorklist)
        Get
            Return Me._tbl_HospitaliseMedicineWorklists
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicineWorklist))
            Me._tbl_HospitaliseMedicineWorklists.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseTreatmentWorklist", Storage:="_tbl_HospitaliseTreatmentWorklists", ThisKey:="col_ID", OtherKey:="col_AdministeredByUserID")>
    Public Property tbl_HospitaliseTreatmentWorklists() As EntitySet(Of tbl_HospitaliseTreatmentWorklist)
        Get
            Return Me._tbl_HospitaliseTreatmentWorklists
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseTreatmentWorklist))
            Me._tbl_HospitaliseTreatmentWorklists.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_Insemination", Storage:="_tbl_Inseminations", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_Inseminations() As EntitySet(Of tbl_Insemination)
        Get
            Return Me._tbl_Inseminations
        End Get
        Set(ByVal value As EntitySet(Of tbl_Insemination))
            Me._tbl_Inseminations.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseTreatmentPlanTemplate", Storage:="_tbl_HospitaliseTreatmentPlanTemplates", ThisKey:="col_ID", OtherKey:="col_WrittenByUserID")>
    Public Property tbl_HospitaliseTreatmentPlanTemplates() As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)
        Get
            Return Me._tbl_HospitaliseTreatmentPlanTemplates
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate))
            Me._tbl_HospitaliseTreatmentPlanTemplates.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseTreatmentPlanTemplate1", Storage:="_tbl_HospitaliseTreatmentPlanTemplates1", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_HospitaliseTreatmentPlanTemplates1() As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)
        Get
            Return Me._tbl_HospitaliseTreatmentPlanTemplates1
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate))
            Me._tbl_HospitaliseTreatmentPlanTemplates1.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_HospitaliseMedicinePlanTemplates", ThisKey:="col_ID", OtherKey:="col_WrittenByUserID")>
    Public Property tbl_HospitaliseMedicinePlanTemplates() As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
        Get
            Return Me._tbl_HospitaliseMedicinePlanTemplates
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate))
            Me._tbl_HospitaliseMedicinePlanTemplates.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_HospitaliseMedicinePlanTemplate1", Storage:="_tbl_HospitaliseMedicinePlanTemplates1", ThisKey:="col_ID", OtherKey:="col_ResponsibleUserID")>
    Public Property tbl_HospitaliseMedicinePlanTemplates1() As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
        Get
            Return Me._tbl_HospitaliseMedicinePlanTemplates1
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate))
            Me._tbl_HospitaliseMedicinePlanTemplates1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Customers link by col_StdUserID, so this set holds the customers whose column names this
    ''' user.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_User_tbl_Customer", Storage:="_tbl_Customers", ThisKey:="col_ID", OtherKey:="col_StdUserID")>
    Public Property tbl_Customers() As EntitySet(Of tbl_Customer)
        Get
            Return Me._tbl_Customers
        End Get
        Set(ByVal value As EntitySet(Of tbl_Customer))
            Me._tbl_Customers.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The country is found by culture name, matching col_LanguageCode here against col_Culturename
    ''' there.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_Country_tbl_User", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)>
    Public Property tbl_Country() As tbl_Country
        Get
            ' When the user came from a DataContext with deferred loading, reading Entity can load
            ' the country on first access. After that the reference counts as loaded, and
            ' col_LanguageCode can no longer be set directly without an exception.
            Return Me._tbl_Country.Entity
        End Get
        Set(ByVal value As tbl_Country)
            ' The old parent is captured before anything changes, because the steps below clear
            ' and replace the reference and would otherwise lose the country this user must be
            ' removed from.
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            ' This runs when the entity differs or when the reference has never been loaded or
            ' assigned. So assigning Nothing to an untouched reference still marks it as assigned
            ' and clears col_LanguageCode, and after that the key setter throws.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = False)) Then
                ' A single changing event covers the switch of reference, parent sets and key, so
                ' the tracker captures the original col_LanguageCode before it is overwritten
                ' below.
                Me.SendPropertyChanging()
                ' The reference is cleared before this user is removed from the old parent's set.
                ' If that removal calls back into this setter, the call sees Nothing on both
                ' sides, finds the reference already assigned, and does nothing.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Country.Entity = Nothing
                    previousValue.tbl_Users.Remove(Me)
                End If
                ' The reference is set before the Add below for the same reason. A call back from
                ' the parent's set finds the reference already equal to value and stops.
                Me._tbl_Country.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Users.Add(Me)
                    ' The key field is written directly. Neither the key setter's exception check
                    ' nor a col_LanguageCode change event runs, and only "tbl_Country" is reported
                    ' as changed.
                    Me._col_LanguageCode = value.col_Culturename
                Else
                    ' With no country, the culture name key is cleared to Nothing.
                    Me._col_LanguageCode = CType(Nothing, String)
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_UserRoleName_tbl_User", Storage:="_tbl_UserRoleName", ThisKey:="col_UserRoleNameID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_UserRoleName() As tbl_UserRoleName
        Get
            Return Me._tbl_UserRoleName.Entity
        End Get
        Set(ByVal value As tbl_UserRoleName)
            Dim previousValue As tbl_UserRoleName = Me._tbl_UserRoleName.Entity
            ' Suppose the role is currently r1 with col_ID 4. Assigning r2 with col_ID 7 removes
            ' this user from r1.tbl_Users, adds it to r2.tbl_Users and sets col_UserRoleNameID to
            ' 7. Assigning r2 again then does nothing, since the entities are equal and the
            ' reference is already assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_UserRoleName.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_UserRoleName.Entity = Nothing
                    previousValue.tbl_Users.Remove(Me)
                End If
                Me._tbl_UserRoleName.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Users.Add(Me)
                    ' This copies the parent's current key, whatever its col_ID holds at this
                    ' moment.
                    Me._col_UserRoleNameID = New Nullable(Of Integer)(value.col_ID)
                Else
                    ' With no role name, the key becomes an empty Nullable.
                    Me._col_UserRoleNameID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_UserRoleName")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_UserTitle_tbl_User", Storage:="_tbl_UserTitle", ThisKey:="col_UserTitleID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_UserTitle() As tbl_UserTitle
        Get
            Return Me._tbl_UserTitle.Entity
        End Get
        Set(ByVal value As tbl_UserTitle)
            Dim previousValue As tbl_UserTitle = Me._tbl_UserTitle.Entity
            ' On a user created with New, set col_UserTitleID to 3 directly and then assign
            ' Nothing here. The block still runs because nothing was loaded, and the key becomes
            ' an empty Nullable, so the 3 is lost.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_UserTitle.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_UserTitle.Entity = Nothing
                    previousValue.tbl_Users.Remove(Me)
                End If
                Me._tbl_UserTitle.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Users.Add(Me)
                    Me._col_UserTitleID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_UserTitleID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_UserTitle")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_UserType_tbl_User", Storage:="_tbl_UserType", ThisKey:="col_UserTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_UserType() As tbl_UserType
        Get
            Return Me._tbl_UserType.Entity
        End Get
        Set(ByVal value As tbl_UserType)
            Dim previousValue As tbl_UserType = Me._tbl_UserType.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_UserType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_UserType.Entity = Nothing
                    previousValue.tbl_Users.Remove(Me)
                End If
                Me._tbl_UserType.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Users.Add(Me)
                    Me._col_UserTypeID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_UserTypeID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_UserType")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_ZipCode_tbl_User", Storage:="_tbl_ZipCode", ThisKey:="col_ZipCodeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ZipCode() As tbl_ZipCode
        Get
            Return Me._tbl_ZipCode.Entity
        End Get
        Set(ByVal value As tbl_ZipCode)
            Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_ZipCode.Entity = Nothing
                    previousValue.tbl_Users.Remove(Me)
                End If
                Me._tbl_ZipCode.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Users.Add(Me)
                    Me._col_ZipCodeID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_ZipCodeID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_ZipCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is Overridable so that a derived class can hook the notifications.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden backing field that VB creates for the
        ' PropertyChanging event. Testing it for Nothing skips the raise when no handler is
        ' attached.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Property names are passed as strings. Renaming a property means changing the string too,
        ' or listeners bound to the name stop updating.
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            ' Unlike the changing event, this one creates a new args object on each call because
            ' it carries the property name. The object is only built when a handler is attached.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' The tbl_AgriaClaims set calls this when a claim is added. It announces a change on this user
    ''' and then points the claim at it. All the attach callbacks below follow this pattern, and the
    ''' suffixed ones write tbl_User1 or tbl_User2.
    ''' </summary>
    Private Sub attach_tbl_AgriaClaims(ByVal entity As tbl_AgriaClaim)
        Me.SendPropertyChanging()
        ' Assigning the child's tbl_User runs the child's setter, which does the rest of the
        ' linking. The event above is raised on this user, not on the child, so it marks this user
        ' as changing when its set changes.
        entity.tbl_User = Me
    End Sub

    ''' <summary>
    ''' The tbl_AgriaClaims set calls this when a claim is removed, and the claim's reference to a
    ''' user is cleared.
    ''' </summary>
    Private Sub detach_tbl_AgriaClaims(ByVal entity As tbl_AgriaClaim)
        Me.SendPropertyChanging()
        ' The child's reference is set to Nothing rather than left pointing at this user, so the
        ' child does not keep a link to a set it has left.
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_Appointments(ByVal entity As tbl_Appointment)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_Appointments(ByVal entity As tbl_Appointment)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_ContactUsers(ByVal entity As tbl_ContactUser)
        Me.SendPropertyChanging()
        ' A contact row added here is visible to the preferred lookups at once, before any submit.
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_ContactUsers(ByVal entity As tbl_ContactUser)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseDailyNotes(ByVal entity As tbl_HospitaliseDailyNote)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_HospitaliseDailyNotes(ByVal entity As tbl_HospitaliseDailyNote)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseObservations(ByVal entity As tbl_HospitaliseObservation)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_HospitaliseObservations(ByVal entity As tbl_HospitaliseObservation)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_IfInjuries(ByVal entity As tbl_IfInjury)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_IfInjuries(ByVal entity As tbl_IfInjury)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalAnamnesis(ByVal entity As tbl_JournalAnamnesi)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalAnamnesis(ByVal entity As tbl_JournalAnamnesi)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    ''' <summary>
    ''' This writes tbl_User1, the counterpart of the col_ResponsibleUserID association, not
    ''' tbl_User.
    ''' </summary>
    Private Sub attach_tbl_JournalAnamnesis1(ByVal entity As tbl_JournalAnamnesi)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_JournalAnamnesis1(ByVal entity As tbl_JournalAnamnesi)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_JournalAttachments(ByVal entity As tbl_JournalAttachment)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalAttachments(ByVal entity As tbl_JournalAttachment)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalFreeTexts(ByVal entity As tbl_JournalFreeText)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalFreeTexts(ByVal entity As tbl_JournalFreeText)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalInvestigates(ByVal entity As tbl_JournalInvestigate)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalInvestigates(ByVal entity As tbl_JournalInvestigate)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalInvestigates1(ByVal entity As tbl_JournalInvestigate)
        Me.SendPropertyChanging()
        ' Here the suffixed set writes tbl_User1, which for investigations is the col_UserID side,
        ' because the unsuffixed set follows col_ResponsibleUserID.
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_JournalInvestigates1(ByVal entity As tbl_JournalInvestigate)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_JournalSectionTypes(ByVal entity As tbl_JournalSectionType)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalSectionTypes(ByVal entity As tbl_JournalSectionType)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalStructureAttachmentTypes(ByVal entity As tbl_JournalStructureAttachmentType)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalStructureAttachmentTypes(ByVal entity As tbl_JournalStructureAttachmentType)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalStructureDepartments(ByVal entity As tbl_JournalStructureDepartment)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalStructureDepartments(ByVal entity As tbl_JournalStructureDepartment)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalStructureSchemas(ByVal entity As tbl_JournalStructureSchema)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalStructureSchemas(ByVal entity As tbl_JournalStructureSchema)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalTreatments(ByVal entity As tbl_JournalTreatment)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalTreatments(ByVal entity As tbl_JournalTreatment)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalTreatments1(ByVal entity As tbl_JournalTreatment)
        Me.SendPropertyChanging()
        ' For treatments, tbl_User1 is the col_ResponsibleUserID side, matching the association on
        ' tbl_JournalTreatments1.
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_JournalTreatments1(ByVal entity As tbl_JournalTreatment)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_LabOrders(ByVal entity As tbl_LabOrder)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_LabOrders(ByVal entity As tbl_LabOrder)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_LabResults(ByVal entity As tbl_LabResult)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_LabResults(ByVal entity As tbl_LabResult)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_Offers(ByVal entity As tbl_Offer)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_Offers(ByVal entity As tbl_Offer)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_RosterEmployees(ByVal entity As tbl_RosterEmployee)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_RosterEmployees(ByVal entity As tbl_RosterEmployee)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_RosterFunctions(ByVal entity As tbl_RosterFunction)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_RosterFunctions(ByVal entity As tbl_RosterFunction)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_RTFDocumentContents(ByVal entity As tbl_RTFDocumentContent)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_RTFDocumentContents(ByVal entity As tbl_RTFDocumentContent)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_RTFDocumentMetaDatas1(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_RTFDocumentMetaDatas1(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_Sales(ByVal entity As tbl_Sale)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_Sales(ByVal entity As tbl_Sale)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_SMSUsers(ByVal entity As tbl_SMSUser)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_SMSUsers(ByVal entity As tbl_SMSUser)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_TaskNotifications(ByVal entity As tbl_TaskNotification)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_TaskNotifications(ByVal entity As tbl_TaskNotification)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_UserAccountClients(ByVal entity As tbl_UserAccountClient)
        Me.SendPropertyChanging()
        ' Link rows added here are the ones the organisational lookups filter by account client,
        ' so adding one can change what OrganizationalEmailAddress and OrganizationalPhoneNumbers
        ' return in the same session.
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_UserAccountClients(ByVal entity As tbl_UserAccountClient)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_UserApplicationStates(ByVal entity As tbl_UserApplicationState)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_UserApplicationStates(ByVal entity As tbl_UserApplicationState)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_ValidationErrors(ByVal entity As tbl_ValidationError)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_ValidationErrors(ByVal entity As tbl_ValidationError)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_WorkTimes(ByVal entity As tbl_WorkTime)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_WorkTimes(ByVal entity As tbl_WorkTime)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_WorkTimeExceptions(ByVal entity As tbl_WorkTimeException)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_WorkTimeExceptions(ByVal entity As tbl_WorkTimeException)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_WsLogs(ByVal entity As tbl_WsLog)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_WsLogs(ByVal entity As tbl_WsLog)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_Visits(ByVal entity As tbl_Visit)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_Visits(ByVal entity As tbl_Visit)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_LabOrderWs(ByVal entity As tbl_LabOrderW)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_LabOrderWs(ByVal entity As tbl_LabOrderW)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_LabConfigurationWs(ByVal entity As tbl_LabConfigurationW)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_LabConfigurationWs(ByVal entity As tbl_LabConfigurationW)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_LabResultWs(ByVal entity As tbl_LabResultW)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_LabResultWs(ByVal entity As tbl_LabResultW)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentPlans(ByVal entity As tbl_HospitaliseTreatmentPlan)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentPlans(ByVal entity As tbl_HospitaliseTreatmentPlan)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentPlans1(ByVal entity As tbl_HospitaliseTreatmentPlan)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentPlans1(ByVal entity As tbl_HospitaliseTreatmentPlan)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlans1(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlans1(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_JournalDiagnosis(ByVal entity As tbl_JournalDiagnosi)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalDiagnosis(ByVal entity As tbl_JournalDiagnosi)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalDiagnosis1(ByVal entity As tbl_JournalDiagnosi)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_JournalDiagnosis1(ByVal entity As tbl_JournalDiagnosi)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_BillSubs(ByVal entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_BillSubs(ByVal entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_Tasks(ByVal entity As tbl_Task)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_Tasks(ByVal entity As tbl_Task)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_Tasks1(ByVal entity As tbl_Task)
        Me.SendPropertyChanging()
        ' Tasks in the suffixed set follow col_CompletedByUserID, so attaching one sets its
        ' tbl_User1 rather than the assigned-to reference.
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_Tasks1(ByVal entity As tbl_Task)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines1(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        ' For medicines, tbl_User1 is the col_ResponsibleUserID side, the second of the three user
        ' references on that child.
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines1(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    ''' <summary>
    ''' This writes tbl_User2, the counterpart of the col_AdministeredByUserID association.
    ''' </summary>
    Private Sub attach_tbl_JournalMedicines2(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_User2 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines2(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        ' Removing a medicine from the administered-by set clears only tbl_User2, and the child's
        ' other two user references are left as they are.
        entity.tbl_User2 = Nothing
    End Sub

    Private Sub attach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicineWorklists(ByVal entity As tbl_HospitaliseMedicineWorklist)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicineWorklists(ByVal entity As tbl_HospitaliseMedicineWorklist)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentWorklists(ByVal entity As tbl_HospitaliseTreatmentWorklist)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentWorklists(ByVal entity As tbl_HospitaliseTreatmentWorklist)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_Inseminations(ByVal entity As tbl_Insemination)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_Inseminations(ByVal entity As tbl_Insemination)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentPlanTemplates(ByVal entity As tbl_HospitaliseTreatmentPlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentPlanTemplates(ByVal entity As tbl_HospitaliseTreatmentPlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentPlanTemplates1(ByVal entity As tbl_HospitaliseTreatmentPlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentPlanTemplates1(ByVal entity As tbl_HospitaliseTreatmentPlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_User = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlanTemplates1(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlanTemplates1(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_User1 = Nothing
    End Sub

    Private Sub attach_tbl_Customers(ByVal entity As tbl_Customer)
        Me.SendPropertyChanging()
        ' Customers link by col_StdUserID, and attaching one sets the customer's tbl_User, the
        ' reference for that column.
        entity.tbl_User = Me
    End Sub

    Private Sub detach_tbl_Customers(ByVal entity As tbl_Customer)
        Me.SendPropertyChanging()
        ' The last detach callback. Like the others, it raises the changing event on this user
        ' before clearing the child's reference.
        entity.tbl_User = Nothing
    End Sub

End Class
