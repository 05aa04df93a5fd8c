Imports Torritix.Data.TorriTixDataContext

Partial Public Class TorriTixDataContext

    ''' <summary>
    ''' Class with queries connected to tbl_JournalStatus
    ''' </summary>  
    Public NotInheritable Class JournalStatus
        Private ReadOnly m_DbContext As TorriTixDataContext

#If False Then
        ''' <summary>
        ''' GetStatusList queries this shared context; GetStatusOptions opens its own context
        ''' and does not use it.
        ''' </summary>
        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

        ''' <summary>
        ''' Only rows in the enterprise language code are returned. If that language has no
        ''' translations, the list is empty.
        ''' </summary>
        Public Function GetStatusList() As List(Of tbl_JournalStatusTranslation)
            Dim lList As List(Of tbl_JournalStatusTranslation) = (From s In m_DbContext.tbl_JournalStatusTranslations
                                                Where s.col_LanguageCode = [Torritix].[AppConfig].Settings.Enterprise.LanguageCode
                                                Select s).ToList()
            Return lList
        End Function
        ''' <summary>
        ''' Return all status defined in the journal
        ''' </summary>
        ''' <returns>List of JournalStatusItem</returns>
        ''' <remarks>Must return JournalStatusItem and not tbl_JournalStatusTranslation because of instance reference, because of how in the toolbarcombo all references will be set to the selected one, so all combo items will have the selected status automatically</remarks>
        Public Function GetStatusOptions() As List(Of JournalStatusItem)
            Using lDataContext As New [TorriTixDataContext]()
                ' Tracking must be turned off before the first query runs on this context. No
                ' entities are kept or updated here.
                lDataContext.ObjectTrackingEnabled = False
                ' Sorted by localized text rather than by ID, so the order can differ per
                ' language.
                Dim lStatusList As List(Of JournalStatusItem) = (From s In lDataContext.tbl_JournalStatusTranslations
                                                                Where s.col_LanguageCode = [Torritix].[AppConfig].Settings.Enterprise.LanguageCode
                                                                Order By s.col_Status
                                                                       Select New JournalStatusItem() With {.ID = s.tbl_JournalStatus.col_ID,
                                                                                        .LocalizedStatus = s.col_Status,
                                                                                        .EnumID = s.tbl_JournalStatus.col_StatusTypeEnumID}).ToList

                ' ToList has already run the query, so the list stays usable after the Using
                ' block disposes the context.
                Return lStatusList
            End Using
        End Function
#End If
    End Class
End Class
