' Adds examinations, free texts and treatments to a medical record (journal), and deletes or
' fetches them, for the data context's MedicalRecord part. CreateNewExamination writes its row
' through a typed JournalDataSet, then reads that row back through the LINQ Context and refreshes
' it so callers get the stored values. The LINQ-based methods queue their changes and save them
' with one SubmitChanges. On an exception they pass Context to DiscardInsertsAndDeletes and return
' False or Nothing. All methods rely on the shared Context and the current User.
Imports Torritix.Security
Imports System.Transactions
Imports System.Linq
Imports DevExpress.XtraEditors

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext


    Partial Public NotInheritable Class MedicalRecord


        ''' <summary>
        ''' The comment text is the collection's col_DefaultText when it is set, otherwise
        ''' col_CollectionName. For example, a collection named "Blood test" with no default text
        ''' gives an examination whose comment and type are both "Blood test".
        ''' </summary>
        Public Function CreateNewExamination(ByVal pMedicalRecordId As Int32, ByVal pCollectionJournal As tbl_CollectionJournal) As tbl_JournalInvestigate
            Dim txt As String = pCollectionJournal.col_CollectionName
            If pCollectionJournal.col_DefaultText IsNot Nothing Then txt = pCollectionJournal.col_DefaultText

            ' The Using block disposes the dataset even on the Return inside it, after the new row
            ' has been read back through the context.
            Using dsJournal As New TorriTix.Journal.Bll.JournalDataSet
                dsJournal.FillByJournalID(pMedicalRecordId, False, Nothing)
                ' NewRow only builds a detached row with the table's schema; it is cast to the
                ' typed row so the column properties can be set.
                Dim newRow As TorriTix.Journal.Bll.JournalDataSet.tbl_JournalInvestigateRow = CType(dsJournal.tbl_JournalInvestigate.NewRow, TorriTix.Journal.Bll.JournalDataSet.tbl_JournalInvestigateRow)

                With newRow
                    .col_Comment = txt
                    .col_Date = Now
                    .col_DepartmentID = User.DepartmentId
                    .col_JournalID = pMedicalRecordId
                    .col_RDate = Now
                    ' A responsible user is recorded as responsible. Any other user leaves
                    ' responsibility with the journal's current responsible user, looked up by the
                    ' record id.
                    If IsResponsibleUser() Then
                        .col_ResponsibleUserID = User.UserId
                    Else
                        Dim _Journal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId).SingleOrDefault
                        .col_ResponsibleUserID = _Journal.col_ResponsibleUserID.Value
                    End If
                    .col_UserID = User.UserId
                    .col_JournalID = pMedicalRecordId
                    .col_InvestigateType = pCollectionJournal.col_CollectionName
                End With

                ' The row must be in the table, in the Added state, before
                ' UpdateJournalInvestigate can write it as an insert.
                dsJournal.tbl_JournalInvestigate.Rows.Add(newRow)
                newRow.col_CollectionJournalIDUB = pCollectionJournal.col_ID.ToString

                dsJournal.UpdateJournalInvestigate(newRow)

                ' Refresh context fix
                Dim newExamination As tbl_JournalInvestigate = GetExaminationById(newRow.col_ID)
                ' The row was written outside the LINQ context, so OverwriteCurrentValues replaces
                ' any cached values of this entity with the database values.
                Context.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, newExamination)
                Return newExamination
            End Using
        End Function

#If False Then
        ''' <summary>
        ''' Returns False when no examination has the id. Otherwise it queues the delete, stamps the
        ''' parent journal with the current time and user, and logs the change, all in one
        ''' SubmitChanges.
        ''' </summary>
        Public Function DeleteExamination(ByVal pExaminationId As Int32) As Boolean
            Dim examination = (From a In Context.tbl_JournalInvestigates Where a.col_ID = pExaminationId Select a).SingleOrDefault

            If examination IsNot Nothing Then
                Try
                    Context.tbl_JournalInvestigates.DeleteOnSubmit(examination)


                    ' Refresh context fix
                    examination.tbl_Journal.col_UDate = Now
                    examination.tbl_Journal.tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId).SingleOrDefault
                    ' The change log entry is keyed by the examination id and the table name
                    ' "tbl_JournalInvestigate".
                    Context.MedicalRecords.ChangeLogHelp.InsertChangeLogHelp(pExaminationId, "tbl_JournalInvestigate", User.UserId, Now)
                    ' End Refresh context fix

                    Context.SubmitChanges()
                    Return True
                Catch ex As Exception
                    Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                    Return False
                End Try
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' If FindBycol_ID finds no row, it returns Nothing and the next line throws. The catch
        ''' turns that into a False result.
        ''' </summary>
        Public Function DeleteExamination(ByVal pExaminationId As Integer, pMedicalRecordId As Int32) As Boolean

            Try
                Using dsj As New TorriTix.Journal.Bll.JournalDataSet
                    dsj.FillByJournalID(pMedicalRecordId, False, Nothing)
                    Dim examRow = dsj.tbl_JournalInvestigate.FindBycol_ID(pExaminationId)
                    examRow.col_CollectionJournalIDUB = examRow.col_ID.ToString
                    ' Delete only marks the row as Deleted; the following UpdateJournalInvestigate
                    ' sends that deletion to the database.
                    examRow.Delete()
                    dsj.UpdateJournalInvestigate(examRow)
                End Using
                Return True
            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Follows the same steps as DeleteExamination, logging under the table name
        ''' "tbl_JournalFreetext".
        ''' </summary>
        Public Function DeleteFreetext(ByVal pFreetextId As Int32) As Boolean

            Dim freetext = (From a In Context.tbl_JournalFreeTexts Where a.col_ID = pFreetextId Select a).SingleOrDefault

            If freetext IsNot Nothing Then
                Try
                    Context.tbl_JournalFreeTexts.DeleteOnSubmit(freetext)

                    ' Refresh context fix
                    freetext.tbl_Journal.col_UDate = Now
                    freetext.tbl_Journal.tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId).SingleOrDefault
                    Context.MedicalRecords.ChangeLogHelp.InsertChangeLogHelp(pFreetextId, "tbl_JournalFreetext", User.UserId, Now)
                    ' End Refresh context fix


                    Context.SubmitChanges()
                    Return True
                Catch ex As Exception
                    Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                    Return False
                End Try
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Single throws when no row or more than one row matches, unlike the SingleOrDefault
        ''' lookups used elsewhere here.
        ''' </summary>
        Public Function GetFreetextById(ByVal pRecordId As Int32) As tbl_JournalFreeText

            Return (From t In Context.tbl_JournalFreeTexts
                    Where t.col_ID = pRecordId
                    Select t).Single

        End Function

        Public Function GetTreatmentById(ByVal pRecordId As Int32) As tbl_JournalTreatment
            Return (From t In Context.tbl_JournalTreatments
                    Where t.col_ID = pRecordId
                    Select t).Single
        End Function

        ''' <summary>
        ''' The journal is loaded with Single outside the Try, so an unknown record id throws to the
        ''' caller instead of returning Nothing.
        ''' </summary>
        Public Function CreateNewTreatment(ByVal pMedicalRecordId As Int32) As tbl_JournalTreatment
            'Check for responsible user is done in create new treatment view
            ' Fix for SubmitChanges problem on creating new treatment
            Dim _Journal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId Select j).Single

            Dim newJournalTreatment As New tbl_JournalTreatment

            With newJournalTreatment
                ' The department comes from the journal, not from the current user.
                .col_Comment = "   "
                .col_Date = Now
                .col_DepartmentID = _Journal.col_DepartmentID
                .col_JournalID = pMedicalRecordId
                .col_RDate = Now

                ' col_UserID and tbl_User1 go to the current user when responsible, otherwise to
                ' the journal's user. tbl_User is always the current user.
                If IsResponsibleUser() Then
                    .col_UserID = User.UserId
                    .tbl_User1 = (From u In Context.tbl_Users _
                                  Where u.col_ID = User.UserId).SingleOrDefault
                Else
                    .col_UserID = _Journal.col_UserID
                    .tbl_User1 = (From w In Context.tbl_Users Where w.col_ID = _Journal.col_UserID).SingleOrDefault
                End If

                .tbl_User = (From u In Context.tbl_Users _
                            Where u.col_ID = User.UserId).SingleOrDefault
                .tbl_Journal = _Journal
            End With

            Try
                Context.tbl_JournalTreatments.InsertOnSubmit(newJournalTreatment)
                ' On success the tracked entity is returned; on any failure the method returns
                ' Nothing.
                Context.SubmitChanges()
                Return newJournalTreatment

            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                Return Nothing
            End Try

        End Function
#End If

    End Class

End Class
