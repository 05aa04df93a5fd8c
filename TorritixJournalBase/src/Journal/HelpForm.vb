Namespace Torritix.Journal

    ''' <summary>The help window: a tree of the help topics of the program, opened at the topic of a screen.</summary>
    Public Class HelpForm
        Inherits BaseForm

        Private ReadOnly m_Topics As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}

        Public Sub New()
            Name = "HelpForm"
            Text = "Help"
            Controls.Add(m_Topics)
            Size = New Size(400, 500)
        End Sub

        ''' <summary>
        ''' Shows the topics of the product and version (the screens of the main window's menu, by their names) in the
        ''' language pLanguageCode and selects the topic of pFormName.
        ''' </summary>
        Public Sub BindTreeview(pProductName As String, pVersion As String, pLanguageCode As String, pFormName As String)
            m_Topics.BeginUpdate()
            Try
                m_Topics.Nodes.Clear()
                Dim root = m_Topics.Nodes.Add(pProductName, pProductName & " " & pVersion)
                root.Tag = pLanguageCode
                Dim main = Torritix.Interop.Interfaces.Main
                If main IsNot Nothing AndAlso main.RibbonMain IsNot Nothing Then
                    For Each page As DevExpress.XtraBars.Ribbon.RibbonPage In main.RibbonMain.Pages
                        Dim pageNode = root.Nodes.Add(page.Name, page.Text)
                        For Each group As DevExpress.XtraBars.Ribbon.RibbonPageGroup In page.Groups
                            For Each link As DevExpress.XtraBars.BarItemLink In group.ItemLinks
                                If link Is Nothing OrElse link.Item Is Nothing OrElse Not TypeOf link.Item.Tag Is String Then Continue For
                                If pageNode.Nodes.ContainsKey(CStr(link.Item.Tag)) Then Continue For
                                pageNode.Nodes.Add(CStr(link.Item.Tag), link.Item.Caption).Tag = pLanguageCode
                            Next
                        Next
                    Next
                End If
                Dim topic = m_Topics.Nodes.Find(If(pFormName, String.Empty), True).FirstOrDefault()
                If topic Is Nothing AndAlso Not String.IsNullOrEmpty(pFormName) Then topic = root.Nodes.Add(pFormName, pFormName)
                root.Expand()
                m_Topics.SelectedNode = If(topic, root)
            Finally
                m_Topics.EndUpdate()
            End Try
        End Sub

    End Class

End Namespace
