' Builds per-animal history queries over the journal entry tables: anamneses, diagnoses,
' examinations, treatments, medicines and free texts. Each query keeps entries whose parent
' journal belongs to the given animal and sorts them by journal date, oldest first. The queries
' are returned as unexecuted IQueryable objects, so they run against Context only when the caller
' enumerates them. Any filtering or paging the caller adds is therefore still part of the same
' query.
Partial Public Class TorriTixDataContext
  Inherits System.Data.Linq.DataContext

	Partial Public NotInheritable Class MedicalRecord

#Region "GetHistoriesForPatient"

    Public Function GetAnamnesesHistoryForAnimal(ByVal pAnimalId As Integer) As IQueryable(Of tbl_JournalAnamnesi)
      ' The filter goes through the tbl_Journal association, so the entry rows are joined to their
      ' journal rows; an animal ID with no journals yields an empty sequence rather than an error.
      Dim anamneses = From a In Context.tbl_JournalAnamnesis _
            Where a.tbl_Journal.col_AnimalID = pAnimalId _
            Order By a.tbl_Journal.col_Date

      ' Returned without being enumerated, so each enumeration runs the query again.
      Return anamneses

      End Function

    Public Function GetDiagnosesHistoryForAnimal(ByVal pAnimalId As Integer) As IQueryable(Of tbl_JournalDiagnosi)

      Dim diagnoses = From d In Context.tbl_JournalDiagnosis _
        Where d.tbl_Journal.col_AnimalID = pAnimalId _
        Order By d.tbl_Journal.col_Date

        Return diagnoses

    End Function

    Public Function GetExaminationHistoryForAnimal(ByVal pAnimalId As Integer) As IQueryable(Of tbl_JournalInvestigate)

      Dim examination = From e In Context.tbl_JournalInvestigates _
                        Where e.tbl_Journal.col_AnimalID = pAnimalId _
                        Order By e.tbl_Journal.col_Date

      Return examination

    End Function

    Public Function GetTreatmentHistoryForAnimal(ByVal pAnimalId As Integer) As IQueryable(Of tbl_JournalTreatment)

      Dim treatment = From t In Context.tbl_JournalTreatments _
                      Where t.tbl_Journal.col_AnimalID = pAnimalId _
                      Order By t.tbl_Journal.col_Date

      Return treatment

    End Function

    Public Function GetMedicineHistoryForAnimal(ByVal pAnimalId As Integer) As IQueryable(Of tbl_JournalMedicine)

      Dim medicine = From m In Context.tbl_JournalMedicines _
                    Where m.tbl_Journal.col_AnimalID = pAnimalId _
                    Order By m.tbl_Journal.col_Date

      Return medicine

    End Function

    ''' <summary>
    '''   Returns the free text of the animal whose
    '''   <see cref="tbl_JournalFreeText.col_FreeTextTypeID">col_FreeTextTypeID</see>
    '''   matches the free text type of <paramref name="pDocumentNodeId" />,
    '''   or all free text of the animal if <paramref name="pDocumentNodeId" /> = -1
    ''' </summary>
    ''' <param name="pAnimal">Animal to select from</param>
    ''' <param name="pDocumentNodeId">Document to select from</param>
    ''' <returns>IQueryable(Of <see cref="tbl_JournalFreeText"></see>)</returns>
    Public Function GetFreetextHistoryForAnimal(ByVal pAnimal As Integer, Optional ByVal pDocumentNodeId As Integer = -1) As IQueryable(Of tbl_JournalFreeText)
      Dim wherereturn As IQueryable(Of tbl_JournalFreeText)

      ' Any negative node ID, not only the default -1, takes the unfiltered branch below.
      If pDocumentNodeId > -1 Then
        ' FirstOrDefault runs this lookup immediately. If no node has this ID, the type ID is the
        ' default value and the query below compares against that.
        Dim freeTextTypeId = (From n In Context.tbl_JournalStructureNodes
                              Where n.col_Id = pDocumentNodeId
                              Select n.col_FreetextTypeId).FirstOrDefault

        ' For example, node 12 with free text type 3 gives only the animal's type-3 free texts, in
        ' date order.
        wherereturn = From f In Context.tbl_JournalFreeTexts _
                      Where f.tbl_Journal.col_AnimalID = pAnimal AndAlso f.col_FreeTextTypeID = freeTextTypeId _
                      Order By f.tbl_Journal.col_Date
      Else
        ' Covers every free text type for the animal.
        wherereturn = From f In Context.tbl_JournalFreeTexts _
                      Where f.tbl_Journal.col_AnimalID = pAnimal _
                      Order By f.tbl_Journal.col_Date
      End If

      Return wherereturn

    End Function

#End Region

  End Class

End Class
