' Reads and updates journal rows through TorriTixDataContext, and opens and disposes a new context
' in each method. Three methods attach EOC rates and one-time charges to one journal when
' Settings.Enterprise.UseEOCRates is on: they get the charges from SchedulerService or from the
' caller, load the journal by id and pass the charges to the row's AddNewBillItems.
' SetActiveEOCRateId writes the active rate column directly with SQL. Two query methods project
' journals into JournalsForMassMail rows for mass mailing, and one of them also joins customer
' consents and filters on them.
Imports System.Linq
Imports System.Data
Imports Torritix.AppConfig
Imports pvStdLib
Imports Torritix.Security
Imports Torritix.Utility
#If Not _PORTABLE_BLL_ Then
Imports CommonJournalBLL
Imports CommonRes
#End If

Public Class JournalRepository


    Private pJournal As tbl_Journal

    ''' <summary>
    ''' Sets the journal's active EOC rate to the rate that applies to the registration date and
    ''' responsible user, then adds any applicable one-time charges as bill items.
    ''' </summary>
    Public Sub AddApplicableGeneralAndOneTimeCharges(pJournalId As Integer, _
                                                     pRegistrationDate As Date, _
                                                     pResponsibleUserId As Integer)

        ' With EOC rates disabled this is a no-op, so neither the rate id nor the bill items
        ' change.
        If Not Torritix.AppConfig.Settings.Enterprise.UseEOCRates Then Return
        'Se riapplicano le generali per data

        Dim eoc As EOCRate = Nothing
        Dim oneTimeCharges As New List(Of EOCRate)


        ' eoc and oneTimeCharges are read only after this call; eoc stays Nothing when no rate
        ' applies.
        SchedulerService.Instance.GetEOCRatesApplicable(eoc, oneTimeCharges, _
                                                               pRegistrationDate, pResponsibleUserId)


        'Non si aggiungono le generali quando non ci sono
        'Non si cancella la riga della vecchia generale


        If eoc Is Nothing AndAlso Not oneTimeCharges.Any Then Return

        Using db As New TorriTixDataContext
            Dim rowj As tbl_Journal = Nothing
            ' SingleOrDefault returns Nothing when no journal has this id and throws when several
            ' do.
            rowj = db.tbl_Journals.SingleOrDefault(Function(f) f.col_ID = pJournalId)

            ' With no applicable rate, the stored col_ActiveEOCRateID is left as it was.
            If eoc IsNot Nothing Then
                rowj.col_ActiveEOCRateID = eoc.AppointmentId
            End If

            ' The rate id is committed before the bill items are added, so it stays saved even if
            ' AddNewBillItems then fails.
            db.SubmitChanges()

            ' The list can be empty here when only a rate was found, and AddNewBillItems then gets
            ' an empty list.
            If oneTimeCharges IsNot Nothing Then
                If oneTimeCharges IsNot Nothing Then
                    rowj.AddNewBillItems(oneTimeCharges)
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Writes col_ActiveEOCRateID straight to the table without loading the row and without
    ''' checking UseEOCRates. Nothing clears the column to NULL.
    ''' </summary>
    Public Sub SetActiveEOCRateId(pJournalId As Integer, pEOCRateId As Integer?)
        Using db As New TorriTixDataContext
            If pEOCRateId.HasValue Then
                ' ExecuteCommand turns the {0} and {1} placeholders into command parameters, so
                ' the values are not pasted into the SQL text.
                db.ExecuteCommand("UPDATE tbl_Journal SET col_ActiveEOCRateID = {0} WHERE col_ID = {1}", pEOCRateId.Value, pJournalId)
            Else
                db.ExecuteCommand("UPDATE tbl_Journal SET col_ActiveEOCRateID = NULL WHERE col_ID = {0}", pJournalId)
            End If

        End Using
    End Sub

    ''' <summary>
    ''' Does the same as AddApplicableGeneralAndOneTimeCharges, but only for one-time charges. The
    ''' active rate id is never touched.
    ''' </summary>
    Public Sub AddApplicableEOCOneTimeCharges(pJournalId As Integer, _
                                                    pRegistrationDate As Date, _
                                                    pResponsibleUserId As Integer)
        If Not Torritix.AppConfig.Settings.Enterprise.UseEOCRates Then Return

        Dim oneTimeCharges As New List(Of EOCRate)


        ' Nothing is passed for the rate, so only the one-time charge list is read back.
        SchedulerService.Instance.GetEOCRatesApplicable(Nothing, oneTimeCharges, _
                                                               pRegistrationDate, pResponsibleUserId)


        If Not oneTimeCharges.Any Then Return

        Using db As New TorriTixDataContext
            Dim rowj As tbl_Journal = Nothing
            rowj = db.tbl_Journals.SingleOrDefault(Function(f) f.col_ID = pJournalId)

            If oneTimeCharges IsNot Nothing Then
                If oneTimeCharges IsNot Nothing Then
                    rowj.AddNewBillItems(oneTimeCharges)
                End If
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Adds a list of one-time charges from the caller to the journal. A null or empty list returns
    ''' at once.
    ''' </summary>
    Public Sub AddOneTimeCharges(pJournalId As Integer, _
                                      pOneTimeCharges As List(Of EOCRate))
        If Not Torritix.AppConfig.Settings.Enterprise.UseEOCRates Then Return


        If pOneTimeCharges Is Nothing OrElse Not pOneTimeCharges.Any Then Return

        Using db As New TorriTixDataContext
            Dim rowj As tbl_Journal = Nothing
            rowj = db.tbl_Journals.SingleOrDefault(Function(f) f.col_ID = pJournalId)

            If pOneTimeCharges IsNot Nothing Then
                rowj.AddNewBillItems(pOneTimeCharges)
            End If


        End Using
    End Sub

    ''' <summary>
    ''' Returns one row per journal with its customer and animal data, sorted by customer name.
    ''' Diagnosis, treatment type and medicine come from the first matching child row of each, and
    ''' species and breed ids are turned into text through the Translations lookups.
    ''' </summary>
    Public Function GetJournalsForMassMail() As List(Of JournalsForMassMail)

        Dim rv As List(Of JournalsForMassMail)
        Dim q As IQueryable(Of JournalsForMassMail) = Nothing

        Using db As New TorriTixDataContext
            q = From j In db.tbl_Journals
                Select New JournalsForMassMail With {.col_ID = j.col_ID, _
                                                     .col_Customer = j.tbl_Animal.tbl_Customer.col_Customer, _
                                                     .col_CustomerID = j.tbl_Animal.col_CustomerID, _
                                                     .col_Date = j.col_Date, _
                                                     .col_JournalNo = j.col_JournalNo, _
                                                     .col_SkilledDiagnosis = (From s In db.tbl_JournalDiagnosis Where s.col_JournalID = j.col_ID).FirstOrDefault.col_SkilledDiagnosis, _
                                                      .col_TreatmentType = (From tt In db.tbl_JournalTreatments Where tt.col_JournalID = j.col_ID).FirstOrDefault.col_TreatmentType, _
                                                      .col_MedicineName = (From m In db.tbl_JournalMedicines Where m.col_JournalID = j.col_ID).FirstOrDefault.col_MedicineName, _
                                                       .col_AnimalID = j.col_AnimalID, _
                                                       .col_Animal = j.tbl_Animal.col_Name, _
                                                       .col_AnimalBirthDate = j.tbl_Animal.BirthDate.Replace("?", ""), _
                                                       .col_AnimalBirthYear = j.tbl_Animal.col_BirthYear, _
                                                       .col_AnimalSpecie = Translations.Instance.Species.GetValue(j.tbl_Animal.col_AnimalSpeciesID), _
                                                       .col_AnimalBreed = Translations.Instance.Breeds.GetValue(j.tbl_Animal.col_AnimalBreedID)}
            ' ToList runs the query while the context is still open, because after End Using it
            ' could no longer be enumerated.
            rv = q.OrderBy(Function(a) a.col_Customer).ToList
        End Using

        Return rv
    End Function


    ''' <summary>
    ''' Like GetJournalsForMassMail, but each journal is left-joined to its customer's consents so
    ''' that the results can be filtered on consent and activity. A value of 1 in
    ''' vSearchActiveCustomer or vSearchActiveAnimal turns the matching filter on, and vList holds
    ''' the consent ids to require.
    ''' </summary>
    Public Function GetJournalsForMassMailWithConsents(vList As List(Of Integer), _
                                                       vSearchActiveCustomer As Integer, _
                                                       vSearchActiveAnimal As Integer) As List(Of JournalsForMassMail)

        Dim rv As List(Of JournalsForMassMail)
        Dim q As IQueryable(Of JournalsForMassMail) = Nothing
        Using db As New TorriTixDataContext

            ' The group join with DefaultIfEmpty yields one row per consent the customer has, or a
            ' single row with no consent when there are none. Example: a customer with consents 3
            ' and 5 gives two rows for each of their journals.
            q = From j In db.tbl_Journals
                    Group Join cc As tbl_CustomerConsent In db.tbl_CustomerConsents On j.tbl_Animal.col_CustomerID Equals cc.col_CustomerID
                        Into AnimalConsent = Group
                    From cc In AnimalConsent.DefaultIfEmpty
                Select New JournalsForMassMail With {.col_ID = j.col_ID, _
                                                     .col_Customer = j.tbl_Animal.tbl_Customer.col_Customer, _
                                                     .col_CustomerID = j.tbl_Animal.col_CustomerID, _
                                                     .col_Date = j.col_Date, _
                                                     .col_JournalNo = j.col_JournalNo, _
                                                     .col_SkilledDiagnosis = (From s In db.tbl_JournalDiagnosis Where s.col_JournalID = j.col_ID).FirstOrDefault.col_SkilledDiagnosis, _
                                                      .col_TreatmentType = (From tt In db.tbl_JournalTreatments Where tt.col_JournalID = j.col_ID).FirstOrDefault.col_TreatmentType, _
                                                      .col_MedicineName = (From m In db.tbl_JournalMedicines Where m.col_JournalID = j.col_ID).FirstOrDefault.col_MedicineName, _
                                                       .col_AnimalID = j.col_AnimalID, _
                                                       .col_Animal = j.tbl_Animal.col_Name, _
                                                       .col_AnimalBirthDate = j.tbl_Animal.BirthDate.Replace("?", ""), _
                                                       .col_AnimalBirthYear = j.tbl_Animal.col_BirthYear, _
                                                       .col_AnimalInactiveID = j.tbl_Animal.col_AnimalInactiveID, _
                                                       .col_IsInActive = j.tbl_Animal.tbl_Customer.col_IsInActive, _
                                                       .col_ConsentId = cc.col_ConsentID, _
                                                       .col_AnimalSpecie = Translations.Instance.Species.GetValue(j.tbl_Animal.col_AnimalSpeciesID), _
                                                                                       .col_AnimalBreed = Translations.Instance.Breeds.GetValue(j.tbl_Animal.col_AnimalBreedID), _
                                                        .col_ResponseType = cc.col_ResponseType}


            ' Keeps only rows whose customer has col_IsInActive equal to 0.
            If vSearchActiveCustomer = 1 Then
                q = q.Where(Function(f) f.col_IsInActive = 0)
            End If

            ' Keeps only animals with no col_AnimalInactiveID.
            If vSearchActiveAnimal = 1 Then
                q = q.Where(Function(f) f.col_AnimalInactiveID Is Nothing)
            End If

            ' With consent ids given, a row passes only when its consent id is in vList and its
            ' response type is 1. For vList {3} and the customer above, only the consent-3 row is
            ' left, and only if its response type is 1.
            If vList IsNot Nothing AndAlso vList.Count > 0 Then
                q = q.Where(Function(c) vList.Contains(CInt(c.col_ConsentId)) _
                     And CInt(c.col_ResponseType) = 1)
            Else
                ' This ordering is replaced by the final OrderBy below.
                q = q.OrderBy(Function(a) a.col_Customer)
            End If

            ' The join can repeat a journal once per consent, so grouping by journal id and taking
            ' the first row returns each journal once. The two rows for consents 3 and 5 become
            ' one. The result is then sorted by customer name.
            rv = q.GroupBy(Function(v) v.col_ID) _
                  .Select(Function(f) f.First()) _
                  .OrderBy(Function(a) a.col_Customer).ToList
        End Using

        Return rv
    End Function



End Class
