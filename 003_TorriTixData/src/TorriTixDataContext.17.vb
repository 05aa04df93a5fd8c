Option Explicit On

Imports System.Data.Linq

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord

#Region "Get Status"

        ''' <summary>
        ''' Returns the journal status for the given status key. The translation in the enterprise language is used
        ''' if there is one, otherwise any translation of the status.
        ''' </summary>
        ''' <param name="pJournalKeyStatus">Journal Which Status to return</param>
        ''' <returns>tbl_JournalStatus</returns>
        Public Function GetJournalStatus(ByVal pJournalKeyStatus As Common.DevTypes.JournalKeyStatus) As tbl_JournalStatus

            Dim langCode = AppConfig.Settings.Enterprise.LanguageCode

            ' The first lookup prefers a translation in the enterprise language. Rows are not
            ' ordered, so any matching translation may be taken. Only the parent status is
            ' returned, so which one is taken does not change the result.
            Dim StatusTypeId = Context.tbl_JournalStatusTranslations.FirstOrDefault(Function(s) s.tbl_JournalStatus.col_StatusTypeEnumID.HasValue AndAlso
                                                                                          s.tbl_JournalStatus.col_StatusTypeEnumID.Value = pJournalKeyStatus AndAlso
                                                                                          s.col_LanguageCode = langCode)

            If StatusTypeId Is Nothing Then
                ' This fallback accepts a translation in any language. It lets a status with no
                ' enterprise-language text still resolve.
                StatusTypeId = Context.tbl_JournalStatusTranslations.FirstOrDefault(Function(s) s.tbl_JournalStatus.col_StatusTypeEnumID.HasValue AndAlso
                                                                                         s.tbl_JournalStatus.col_StatusTypeEnumID.Value = pJournalKeyStatus)

            End If

            If StatusTypeId Is Nothing Then
                ' A status with no translation rows at all is reported the same way as a key that
                ' does not exist.
                Throw New MissingFieldException($"The Status Key {pJournalKeyStatus.ToString} does not exist or is missing a translation.")
            End If

            Return StatusTypeId.tbl_JournalStatus

        End Function

        ''' <summary>
        ''' Returns the animal status for the given status id. The translation in the enterprise language is used
        ''' if there is one, otherwise any translation of the status.
        ''' </summary>
        ''' <param name="pAnimalStatusID">Animal Which Status to return</param>
        ''' <returns>tbl_AnimalStatus</returns>
        Private Function GetAnimalStatus(ByVal pAnimalStatusID As Common.DevTypes.AnimalStatusID) As tbl_AnimalStatus

            Dim langCode = AppConfig.Settings.Enterprise.LanguageCode

            Dim AnimalStatus = Context.tbl_AnimalStatusTranslations.FirstOrDefault(Function(s) s.tbl_AnimalStatus.col_StatusTypeEnumID.HasValue AndAlso
                                                                                         s.tbl_AnimalStatus.col_StatusTypeEnumID.Value = pAnimalStatusID AndAlso
                                                                                         s.col_LanguageCode = langCode)

            If AnimalStatus Is Nothing Then
                AnimalStatus = Context.tbl_AnimalStatusTranslations.FirstOrDefault(Function(s) s.tbl_AnimalStatus.col_StatusTypeEnumID.HasValue AndAlso
                                                                                        s.tbl_AnimalStatus.col_StatusTypeEnumID.Value = pAnimalStatusID)
            End If

            If AnimalStatus Is Nothing Then
                Throw New MissingFieldException($"The Animal Status Key {pAnimalStatusID.ToString} does not exist or is missing a translation.")
            End If

            Return AnimalStatus.tbl_AnimalStatus

        End Function

#End Region

        Public Function GetCurrentUserEntity() As tbl_User

            ' Returns Nothing when no user row matches the signed-in user id. It throws if more
            ' than one matches.
            Return (From u As tbl_User In Context.tbl_Users
                       Where u.col_ID = Security.User.UserId
                       Select u).SingleOrDefault
        End Function

        Public Function GetUserDepartmentEntity() As tbl_Department

            ' Returns Nothing when the user's department id has no row.
            Return (From d As tbl_Department In Context.tbl_Departments
                       Where d.col_ID = Security.User.DepartmentId
                       Select d).SingleOrDefault

        End Function

        ''' <summary>
        '''   This helper method is used to get an animal by id
        '''   This is used by the Note object when inserting a new note
        ''' </summary>
        ''' <param name = "pAnimalId"> the animal id </param>
        ''' <returns> animal row object of type tbl_Animal </returns>
        Public Function GetAnimalEntityById(ByVal pAnimalId As Integer) As tbl_Animal


            Dim lResult = From a As tbl_Animal In Context.tbl_Animals
                          Where a.col_ID = pAnimalId
                          Select a

            ' Refresh runs the query and overwrites the cached entity with database values, so the
            ' result is not a stale copy held by this context. Unsaved changes to that animal in
            ' this context are lost.
            Context.Refresh(RefreshMode.OverwriteCurrentValues, lResult)

            ' Returns Nothing when no animal has this id.
            Return lResult.SingleOrDefault

        End Function

        ''' <summary>
        ''' Helper method used to determine if an animal is inactive.  If the animal has an inactive date OR an inactive id it is considered inactive.
        ''' </summary>
        ''' <param name = "pAnimalId">the animal id</param>
        ''' <returns> Return true if the animal is inactive</returns>
        Public Function AnimalIsInactive(ByVal pAnimalId As Integer) As Boolean

            Dim laAnimals = (From a As tbl_Animal In Context.tbl_Animals
                             Where a.col_ID = pAnimalId
                             Select a).FirstOrDefault

            If laAnimals IsNot Nothing Then
                ' OverwriteCurrentValues replaces every field with the database value, discarding
                ' pending edits to this animal in the shared context.
                Context.Refresh(RefreshMode.OverwriteCurrentValues, laAnimals) 'Need this because somewhere in the code the value may be updated

                ' Either an inactive reason or an inactive date is enough to count as inactive.
                If laAnimals.col_AnimalInactiveID.HasValue OrElse laAnimals.col_InactiveDate.HasValue Then
                    Return True
                End If

                Return False
            Else
                ' An unknown id throws here, while IsAnimalActiveForJournal returns False for the
                ' same case.
                Throw New Exception(Common.Resources.StringsRes.MedicalRecordAnimalDoesNotExist)
            End If
        End Function

        Public Function IsAnimalActiveForJournal(ByVal pAnimalId As Integer) As Boolean

            Dim laAnimal = (From a In Context.tbl_Animals
                                Where a.col_ID = pAnimalId
                                Select a).FirstOrDefault

            If laAnimal IsNot Nothing Then
                'Need to Ckeck if this animal is inactive if yes then check if the passed prefessional code is put in remove from = 0

                Context.Refresh(RefreshMode.OverwriteCurrentValues, laAnimal)

                ' An active animal always allows journal entries. An inactive one depends on its
                ' inactive reason.
                If laAnimal.col_AnimalInactiveID.HasValue OrElse laAnimal.col_InactiveDate.HasValue Then
                    'Need to Ckeck if this animal is inactive if yes then check if the passed prefessional code is put in remove from = 0
                    Dim laAnimalInactive = (From a In Context.tbl_AnimalInactives
                                                Where a.col_ID = laAnimal.col_AnimalInactiveID
                                                Select a.col_RemoveFrom).SingleOrDefault

                    ' Journal entries are allowed only when the reason's col_RemoveFrom is 0.
                    If laAnimalInactive = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Else
                ' An unknown animal id gives False rather than an exception.
                Return False
            End If

        End Function

        ''' <summary>
        ''' Check to see if we allow any journal entries of any type for an animal based if the animal if Inactive.
        ''' </summary>
        ''' <param name="pAnimalId">the animal id</param>
        ''' <returns>Return true if the animal is inactive</returns>
        Public Function AllowJournalForAnimal(ByVal pAnimalId As Integer) As Boolean

            Dim laAnimals = (From a As tbl_Animal In Context.tbl_Animals
                             Where a.col_ID = pAnimalId
                             Select a).FirstOrDefault

            If laAnimals IsNot Nothing Then
                Context.Refresh(RefreshMode.OverwriteCurrentValues, laAnimals) 'Need this because somewhere in the code the value may be updated

                ' This is the same test as AnimalIsInactive, so True means the animal is inactive.
                If laAnimals.col_AnimalInactiveID.HasValue OrElse laAnimals.col_InactiveDate.HasValue Then
                    Return True
                End If

                Return False
            Else
                Throw New Exception(Common.Resources.StringsRes.MedicalRecordAnimalDoesNotExist)
            End If
        End Function

    End Class

End Class
