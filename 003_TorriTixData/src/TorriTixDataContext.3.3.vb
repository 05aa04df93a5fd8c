Option Strict On
Imports System.Data.Linq
Imports TorriTix.Common
Imports TorriTix.Common.DevTypes
Imports System.Linq.Dynamic

Partial Public Class TorriTixDataContext
    Inherits DataContext

    Partial Public NotInheritable Class MedicalRecord

        ''' <summary>
        ''' Извлечение последних записей диагностики для пользователя в заданной дате.
        ''' Извлеаются только те записи, в которых пользователь является ответственным или непосредственным выполнителем.
        ''' </summary>
        ''' <param name="pDate">Дата, для которой извлекаются записи</param>
        ''' <param name="pUserId">ID пользователя, для которого извлекаются записи</param>
        ''' <remarks>
        ''' Не извлекаются записи, выполнителем которых является текущий пользователь, 
        ''' но ответственным пользователем является другой оператор. В таком случае запись будет 
        ''' доступна только для самого текущего пользователя (как записб непосредственно им выполненная)
        ''' и для ответственного пользователя
        ''' </remarks>
        ''' <returns>Список записей диагностики</returns>
        ''' <history>
        ''' 01/02/2012 Created
        ''' </history>
        Public Function GetRecentRecordsByDateAndUserId(ByVal pDate As Date, ByVal pUserId As Integer) As IQueryable(Of tbl_Journal)
            ''' Извлечение диагностическх записей.
            Return (From j In Context.tbl_Journals _
                    Where j.col_UDate.Day = pDate.Day AndAlso _
                          j.col_UDate.Month = pDate.Month AndAlso _
                          j.col_UDate.Year = pDate.Year AndAlso _
                          (j.col_ResponsibleUserID = pUserId Or j.col_UserID = pUserId)) _
                    .Select(Function(j) j)
        End Function

        ''' <summary>
        ''' Возвращает предыдущие записи по пациенту
        ''' </summary>
        ''' <param name="pCurrentRecord">Текущая диагностическая запись</param>
        ''' <param name="pSortOrder">Порядок сортирвки</param>
        ''' <param name="pHistoryHorizon">Горизонт истории (последний визите, за последние 3 года или 1 год</param>
        ''' <returns>Предыдущие записи</returns>
        ''' <history>
        ''' 07/02/2012 Created
        ''' </history>
        Public Function GetPreviousMedicalRecordsByAnimalId(ByVal pCurrentRecord As tbl_Journal, _
                        ByVal pSortOrder As SortDirection, _
                        ByVal pHistoryHorizon As JournalHistoryFilter) As IQueryable(Of tbl_Journal)

            ' Stays Nothing when pHistoryHorizon matches none of the three cases, so callers must
            ' handle a Nothing result.
            Dim preRecords As IQueryable(Of tbl_Journal) = Nothing

            ' Every branch filters only by the animal of pCurrentRecord and does not exclude that
            ' record itself, so the current entry is also returned. Each branch is a deferred
            ' query; nothing runs until the caller enumerates it.
            Select Case pHistoryHorizon
                Case DevTypes.JournalHistoryFilter.Latest
                    Select Case pSortOrder
                        Case DevTypes.SortDirection.Ascending
                            preRecords = From j In Context.tbl_Journals _
                                         Where j.col_AnimalID = pCurrentRecord.col_AnimalID _
                                         Order By j.col_Date Ascending _
                                         Select j
                        Case Else
                            preRecords = From j In Context.tbl_Journals _
                                         Where j.col_AnimalID = pCurrentRecord.col_AnimalID _
                                         Order By j.col_Date Descending _
                                         Select j
                    End Select
                ' Keeps whole calendar years, not a rolling span: with current year N, records
                ' dated in years N-2, N-1 and N pass, whatever the month.
                Case DevTypes.JournalHistoryFilter.Last3Years
                    Select Case pSortOrder
                        Case DevTypes.SortDirection.Ascending
                            preRecords = From j In Context.tbl_Journals _
                                         Where j.col_AnimalID = pCurrentRecord.col_AnimalID AndAlso _
                                                j.col_RDate.Year > Now.Year - 3 _
                                         Order By j.col_Date Ascending _
                                         Select j
                        Case Else
                            preRecords = From j In Context.tbl_Journals _
                                         Where j.col_AnimalID = pCurrentRecord.col_AnimalID AndAlso _
                                                j.col_RDate.Year > Now.Year - 3 _
                                         Order By j.col_Date Descending _
                                         Select j
                    End Select

                ' A rolling twelve-month window measured back from the moment the query's Now is
                ' read.
                Case DevTypes.JournalHistoryFilter.LastYear
                    Select Case pSortOrder
                        Case DevTypes.SortDirection.Ascending
                            preRecords = From j In Context.tbl_Journals _
                                         Where j.col_AnimalID = pCurrentRecord.col_AnimalID AndAlso _
                                                j.col_RDate >= Now.AddMonths(-12) _
                                         Order By j.col_Date Ascending _
                                         Select j
                        Case Else
                            preRecords = From j In Context.tbl_Journals _
                                         Where j.col_AnimalID = pCurrentRecord.col_AnimalID AndAlso _
                                                j.col_RDate >= Now.AddMonths(-12) _
                                         Order By j.col_Date Descending _
                                         Select j
                    End Select

            End Select

            Return preRecords
        End Function

        ''' <summary>
        ''' Возвращает случайную запись из медицинского журнала
        ''' </summary>
        ''' <returns>Случайная запись из медицинского журнала или Nothing, 
        ''' если журнал пуст</returns>
        Public Function GetRandomMedicalRecord() As tbl_Journal

            ' Checked first because Min and Max over an empty table throw instead of returning a
            ' value.
            If Not Me.Context.tbl_Journals.Any() Then
                Return Nothing
            End If

            Dim minId = (From j In Me.Context.tbl_Journals Select j.col_ID).Min()
            Dim maxId = (From j In Me.Context.tbl_Journals Select j.col_ID).Max()

            ' When only one ID exists, that ID is used directly with no random draw.
            Dim randomId As Integer = minId
            If (minId <> maxId) Then
                Dim rnd As New Random
                ' The upper bound of Random.Next is exclusive, hence maxId + 1; with min 3 and max
                ' 7 the draw is one of 3 to 7.
                randomId = rnd.Next(minId, maxId + 1)
            Else
                If (minId = 0) Then
                    '- запись не найдена, поскольку диапазон ID-ников пуст,
                    ' а следовательно, журнал пуст
                    Return Nothing
                End If
            End If

            ' IDs can have gaps, so the drawn ID may match no row.
            Dim randRecord = (From j In Me.Context.tbl_Journals
                             Where j.col_ID = randomId).FirstOrDefault()

            If randRecord Is Nothing Then
                ' Retries with a fresh draw until an existing ID is hit. The recursion depth grows
                ' with the share of unused IDs in the min..max range.
                Return GetRandomMedicalRecord()
            Else
                Return randRecord
            End If
        End Function

    End Class
End Class
