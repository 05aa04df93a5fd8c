' Stands in for the product's embedded browser window (CefSharp, not available under Mono): shows the address it is
' given as a link that opens in the system's browser.
Namespace Torritix.Browser

    Public Class BrowserForm
        Inherits Form

        ''' <summary>pParameters(0) is the address to show.</summary>
        Public Sub New(pOwner As Object, pParameters As Object())
            Dim vUrl As String = If(pParameters IsNot Nothing AndAlso pParameters.Length > 0, CStr(pParameters(0)), String.Empty)
            Dim vLink As New LinkLabel With {.Text = vUrl, .AutoSize = True, .Location = New Point(12, 24)}
            AddHandler vLink.LinkClicked, Sub() Process.Start(vUrl)
            Controls.Add(vLink)
            Text = vUrl
            Size = New Size(800, 200)
            StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
