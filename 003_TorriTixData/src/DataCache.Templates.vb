Imports Torritix.SQLChangeNotificationServiceLib

Partial Public Class DataCache

    ''' <summary>
    ''' The RTF templates of the current user's department, followed by the templates tied to no
    ''' department, so the first match by type is the department's own.
    ''' </summary>
    Public Shared Function GetRTFTemplates() As List(Of RTFTemplate)

        ' Filled on the first successful load; later calls return the same list without querying.
        If mTemplates Is Nothing Then

            Try
                Using db As New TorriTixDataContext
                    ' Read-only load, so change tracking is switched off.
                    db.ObjectTrackingEnabled = False

                    ' Read once per load; a later department change is not seen until the cache is
                    ' rebuilt.
                    Dim lDepartmentId As Integer = Torritix.Security.User.DepartmentId
                    ' Brought into memory once so both passes below can split it without a second
                    ' query; ordering by col_ID keeps the oldest template of a type first within
                    ' each group.
                    Dim lTemplates = (From t In db.tbl_RTFTemplateMetaDatas
                                      Where t.col_StandardLetterTypeEnumID.HasValue AndAlso t.tbl_RTFTemplateContent.col_Text IsNot Nothing
                                      Order By t.col_ID
                                      Select t.col_StandardLetterTypeEnumID, t.tbl_RTFTemplateContent.col_Text,
                                             Departments = t.tbl_RTFTemplateDepartments.Select(Function(d) d.col_DepartmentID)).ToList

                    ' Example: for department 5, a template linked to 3 and 5 lands here with
                    ' DepartmentId 5, one linked only to 3 is dropped, and one with no links is
                    ' added below with DepartmentId 0.
                    mTemplates = (From t In lTemplates
                                  Where t.Departments.Contains(lDepartmentId)
                                  Select New RTFTemplate With {.DepartmentId = lDepartmentId, .TemplateRtf = t.col_Text, .TemplateID = CType(t.col_StandardLetterTypeEnumID.Value, Common.DevTypes.RichTextTemplate)}).ToList
                    mTemplates.AddRange(From t In lTemplates
                                        Where Not t.Departments.Any()
                                        Select New RTFTemplate With {.DepartmentId = 0, .TemplateRtf = t.col_Text, .TemplateID = CType(t.col_StandardLetterTypeEnumID.Value, Common.DevTypes.RichTextTemplate)})
                End Using

                ' Any earlier subscription is cancelled before a new one is made.
                If Not mSqlNotificationRTFTemplates Is Nothing Then mSqlNotificationRTFTemplates.CancelSubscription()
                mSqlNotificationRTFTemplates = New SQLChangeNotificationService("tbl_RTFTemplateMetaData", , 300000)
                RemoveHandler mSqlNotificationRTFTemplates.SubscriptionHasChanged, AddressOf mSqlNotificationRTFTemplates_SubscriptionHasChanged
                AddHandler mSqlNotificationRTFTemplates.SubscriptionHasChanged, AddressOf mSqlNotificationRTFTemplates_SubscriptionHasChanged

            Catch ex As Exception
                ' If the query failed, mTemplates stays Nothing and the next call tries again; if
                ' the failure came after the list was built, that list is kept.
                If Not mSqlNotificationRTFTemplates Is Nothing Then mSqlNotificationRTFTemplates.CancelSubscription()
            End Try
        End If

        ' Nothing when the load failed before the list was assigned.
        Return mTemplates

    End Function

End Class
