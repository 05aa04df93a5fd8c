' Builds a filtered list of medical journal entries as ActiveMedicalRecords rows. One query over
' tbl_Journals is narrowed step by step: each optional parameter that has a value adds one
' condition. The result is then projected and materialized with ToList before the context is
' disposed. If every parameter is Nothing, every journal is returned. The two projections differ
' only in whether the visit number is filled, which depends on the licensed program mode.
Imports Torritix.Common

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord
        ''' <summary>
        ''' The two status parameters exclude rather than match: pRecordStatus and pAnimalStatus
        ''' drop rows whose status type equals the value given, and keep rows that have no status
        ''' type. Clinic, department, user and date are positive matches.
        ''' </summary>
        Public Function GetActiveMedicalRecords(pClinicID As Integer?,
                                       pDepartmentID As Integer?,
                                       pRecordStatus As DevTypes.JournalKeyStatus?,
                                       pAnimalStatus As DevTypes.AnimalStatusID?,
                                       pUserID As Integer?,
                                       pFromDate As Date?) As List(Of ActiveMedicalRecords)

            ' A new context is created and disposed here. Because the query is deferred, ToList
            ' must run inside this Using block so that enumeration happens before disposal.
            Using oData As New TorriTixDataContext

                ' mrcList stays a query, so each later Where adds an AND condition to the same
                ' query rather than filtering in memory.
                Dim mrcList = From m In oData.tbl_Journals
                           Select m


                If pClinicID.HasValue Then
                    ' The clinic is reached through the journal's department, not through a column
                    ' on the journal.
                    mrcList = From m In mrcList Where m.tbl_Department.col_ClinicID = pClinicID.Value
                End If

                If pDepartmentID.HasValue Then
                    mrcList = From m In mrcList Where m.col_DepartmentID = pDepartmentID.Value
                End If

                If pRecordStatus.HasValue Then
                    ' Example: with pRecordStatus = X, a journal whose status type is Nothing or Y
                    ' is kept, and one whose status type is X is removed.
                    mrcList = From m In mrcList Where ((Not m.tbl_JournalStatus.col_StatusTypeEnumID.HasValue) OrElse ((m.tbl_JournalStatus.col_StatusTypeEnumID.HasValue AndAlso m.tbl_JournalStatus.col_StatusTypeEnumID.Value <> pRecordStatus.Value)))
                End If

                If pUserID.HasValue Then
                    ' Once a user is given, journals with no responsible user never match.
                    mrcList = From m In mrcList Where (m.col_ResponsibleUserID.HasValue AndAlso m.col_ResponsibleUserID.Value = pUserID.Value)
                End If

                If pFromDate.HasValue Then
                    ' .Date drops the time of pFromDate, so entries from midnight of that day
                    ' onward count. Journals with no col_Date are excluded, even though the
                    ' projection would fall back to col_RDate for them.
                    mrcList = From m In mrcList Where (m.col_Date.HasValue AndAlso m.col_Date.Value >= pFromDate.Value.Date)
                End If

                If pAnimalStatus.HasValue Then
                    ' Besides the status exclusion, this step keeps only the journal with the
                    ' highest col_ID for each animal among the rows left by earlier filters. For
                    ' example, journals 5 and 9 for one animal yield only 9. Without pAnimalStatus
                    ' no grouping happens, so an animal can appear several times.
                    mrcList = From v In mrcList
                              Where ((Not v.tbl_Animal.tbl_AnimalStatus.col_StatusTypeEnumID.HasValue) OrElse ((v.tbl_Animal.tbl_AnimalStatus.col_StatusTypeEnumID.HasValue AndAlso v.tbl_Animal.tbl_AnimalStatus.col_StatusTypeEnumID.Value <> pAnimalStatus.Value)))
                          Group v By v.col_AnimalID Into g = Group
                           Select g.OrderByDescending(Function(m) m.col_ID).FirstOrDefault

                End If
                ' The visit number is only built outside Grafana mode.
                If Not Torritix.AppConfig.Licensing.License.ProgramModus = DevTypes.ProgramModus.Grafana Then
                    Return (From m In mrcList
                           Select New ActiveMedicalRecords With {.col_ID = m.col_ID,
                                .col_AnimalName = m.tbl_Animal.col_Name,
                                .col_AnimalStatus = Translations.Instance.AnimalStatus.GetValue(m.tbl_Animal.col_StatusID),
                                .col_Breed = Translations.Instance.Breeds.GetValue(m.tbl_Animal.col_AnimalBreedID),
                                .col_Customer = m.tbl_Animal.tbl_Customer.col_Customer,
                                .col_Date = If(m.col_Date.HasValue, m.col_Date.Value, m.col_RDate),
                               .col_Department = m.tbl_Department.col_Department,
                               .col_JournalStatus = Translations.Instance.JournalStatus.GetValue(CType(m.col_StatusID, Integer?)),
                               .col_Responsible = m.tbl_User.col_UserName,
                               .col_Species = Translations.Instance.Species.GetValue(m.tbl_Animal.col_AnimalSpeciesID),
                               .col_Color = m.tbl_JournalStatus.col_Color,
                               .col_DkJournalNo = "Jnr-" & CType(m.col_JournalYear, Integer) & "-" & CType(m.col_JournalNo, Integer),
                               .col_SvJournalNo = String.Concat(m.col_PatientId, "/", CStr(CType(m.col_PatientVisit, Integer))),
                               .col_JournalNo = String.Concat(New String() {m.col_JournalPrefix, "-", CStr(CType(m.col_JournalYear, Integer)), "-", CStr(CType(m.col_JournalNo, Integer))}),
                               .col_VisitNo = If(m.tbl_Visit.col_IsAutoGenerated = False, String.Concat(New String() {m.tbl_Visit.col_VisitPrefix, "-", CStr(CType(m.tbl_Visit.col_VisitYear, Integer)), "-", CStr(CType(m.tbl_Visit.col_VisitNo, Integer))}), Nothing)
                              }).ToList

                Else

                    ' Same projection without col_VisitNo, so that property keeps its default.
                    Return (From m In mrcList
                           Select New ActiveMedicalRecords With {.col_ID = m.col_ID,
                                .col_AnimalName = m.tbl_Animal.col_Name,
                                .col_AnimalStatus = Translations.Instance.AnimalStatus.GetValue(m.tbl_Animal.col_StatusID),
                                .col_Breed = Translations.Instance.Breeds.GetValue(m.tbl_Animal.col_AnimalBreedID),
                                .col_Customer = m.tbl_Animal.tbl_Customer.col_Customer,
                                .col_Date = If(m.col_Date.HasValue, m.col_Date.Value, m.col_RDate),
                               .col_Department = m.tbl_Department.col_Department,
                               .col_JournalStatus = Translations.Instance.JournalStatus.GetValue(CType(m.col_StatusID, Integer?)),
                               .col_Responsible = m.tbl_User.col_UserName,
                               .col_Species = Translations.Instance.Species.GetValue(m.tbl_Animal.col_AnimalSpeciesID),
                               .col_Color = m.tbl_JournalStatus.col_Color,
                               .col_DkJournalNo = "Jnr-" & CType(m.col_JournalYear, Integer) & "-" & CType(m.col_JournalNo, Integer),
                               .col_SvJournalNo = String.Concat(m.col_PatientId, "/", CStr(CType(m.col_PatientVisit, Integer))),
                               .col_JournalNo = String.Concat(New String() {m.col_JournalPrefix, "-", CStr(CType(m.col_JournalYear, Integer)), "-", CStr(CType(m.col_JournalNo, Integer))})
                              }).ToList
                End If

            End Using
        End Function

    End Class
End Class
