Imports Torritix.Data

Namespace Torritix.Security.Authorization

    ''' <summary>
    ''' The signed-in user's right to a screen: his role's access (tbl_UserRolesFormAccessRight.col_AccessPermissionID, the
    ''' ProtectionLevel ids) to the ribbon group of the main window that holds the screen.
    ''' </summary>
    Public Module FormAccessRights

        Private ReadOnly SyncRoot As New Object
        Private m_RightsUserId As Integer
        Private m_Rights As Dictionary(Of String, FormAccessEnum)

        ''' <summary>
        ''' The user's right to the ribbon group pGroupName, or, when it is empty, to the groups of the main window's ribbon
        ''' holding an item whose Tag is the form's name (the best of them). pDefault when nobody is signed in, no group
        ''' is found or the role has no right for it (a system administrator's role: full access).
        ''' </summary>
        Public Function GetUsersFormAccessRights(pForm As Form, pGroupName As String, pDefault As FormAccessEnum) As FormAccessEnum
            If Not String.IsNullOrEmpty(pGroupName) Then Return RightOf({pGroupName}, pDefault)
            If pForm Is Nothing Then Return pDefault
            Return RightOf(GroupsHolding({pForm.Name, pForm.GetType().Name}), pDefault)
        End Function

        ''' <summary>The user's right to the ribbon item(s) with the Tag pItemTag (the enterprise's default right when none is set).</summary>
        Public Function GetUsersFormAccessRights(pItemTag As String) As FormAccessEnum
            Return RightOf(GroupsHolding({pItemTag}), DefaultRight())
        End Function

        ''' <summary>The name of the main window's ribbon group holding pItem, whose right a click on it there gets; empty when none holds it.</summary>
        Public Function GroupHolding(pItem As DevExpress.XtraBars.BarItem) As String
            Return If(GroupLinks().Where(Function(l) l.Item2 Is pItem).Select(Function(l) l.Item1).FirstOrDefault(), String.Empty)
        End Function

        ''' <summary>Forgets the rights read for the signed-in user (they are read again on the next question).</summary>
        Public Sub Reset()
            SyncLock SyncRoot
                m_Rights = Nothing
                m_RightsUserId = 0
            End SyncLock
        End Sub

        ''' <summary>The enterprise's default right (Settings.Enterprise.DefaultFormAccessRight).</summary>
        Private Function DefaultRight() As FormAccessEnum
            Select Case Torritix.AppConfig.Settings.Enterprise.DefaultFormAccessRight
                Case Torritix.AppConfig.Enums.FormAccessEnum.FullAccess
                    Return FormAccessEnum.FullAccess
                Case Torritix.AppConfig.Enums.FormAccessEnum.ReadOnly
                    Return FormAccessEnum.ViewOnly
                Case Torritix.AppConfig.Enums.FormAccessEnum.NoAccess
                    Return FormAccessEnum.NoAccess
                Case Else
                    Return FormAccessEnum.NoDefault
            End Select
        End Function

        Private Function RightOf(pGroupNames As IEnumerable(Of String), pDefault As FormAccessEnum) As FormAccessEnum
            If User.UserId = 0 Then Return pDefault
            Dim rights = RightsOfUser()
            Dim found = pGroupNames.Where(Function(g) rights.ContainsKey(g)).Select(Function(g) rights(g)).ToList()
            If found.Count = 0 Then Return If(User.IsSystemAdministrator, FormAccessEnum.FullAccess, pDefault)
            Return found.Max()
        End Function

        ''' <summary>The names of the ribbon groups of the main window holding an item tagged with one of pTags.</summary>
        Private Function GroupsHolding(pTags As IEnumerable(Of String)) As List(Of String)
            Return GroupLinks().Where(Function(l) l.Item2 IsNot Nothing AndAlso l.Item2.Tag IsNot Nothing AndAlso pTags.Contains(l.Item2.Tag.ToString())).
                Select(Function(l) l.Item1).Distinct().ToList()
        End Function

        ''' <summary>Each item linked in a ribbon group of the main window, with the group's name (none while there is no main window).</summary>
        Private Iterator Function GroupLinks() As IEnumerable(Of Tuple(Of String, DevExpress.XtraBars.BarItem))
            Dim main = Torritix.Interop.Interfaces.Main
            If main Is Nothing OrElse main.RibbonMain Is Nothing Then Return
            For Each page As DevExpress.XtraBars.Ribbon.RibbonPage In main.RibbonMain.Pages
                For Each group As DevExpress.XtraBars.Ribbon.RibbonPageGroup In page.Groups
                    For Each link As DevExpress.XtraBars.BarItemLink In group.ItemLinks
                        If link IsNot Nothing Then Yield Tuple.Create(group.Name, link.Item)
                    Next
                Next
            Next
        End Function

        ''' <summary>The rights of the signed-in user's role per ribbon group, read once per sign-in.</summary>
        Private Function RightsOfUser() As Dictionary(Of String, FormAccessEnum)
            SyncLock SyncRoot
                If m_Rights IsNot Nothing AndAlso m_RightsUserId = User.UserId Then Return m_Rights
                Dim rights As New Dictionary(Of String, FormAccessEnum)(StringComparer.OrdinalIgnoreCase)
                Using db As New TorriTixDataContext()
                    Dim userId = User.UserId
                    Dim roleId = (From u In db.GetTable(Of tbl_User)() Where u.col_ID = userId Select u.col_UserRoleNameID).FirstOrDefault()
                    If roleId.HasValue Then
                        Dim role = roleId.Value
                        For Each r In (From a In db.GetTable(Of tbl_UserRolesFormAccessRight)() Where a.col_UserRoleID = role Select a.col_MenuGroupName, a.col_AccessPermissionID)
                            If r.col_MenuGroupName IsNot Nothing Then rights(r.col_MenuGroupName) = CType(r.col_AccessPermissionID, FormAccessEnum)
                        Next
                    End If
                End Using
                m_Rights = rights
                m_RightsUserId = User.UserId
                Return rights
            End SyncLock
        End Function

    End Module

End Namespace
