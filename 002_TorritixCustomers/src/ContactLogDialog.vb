Imports Torritix.Data

''' <summary>
''' Shows one entry of an address's contact log: when, how, to what, subject and text.
''' </summary>
Public Class ContactLogDialog
    Inherits Form

    ''' <summary>
    ''' This shared overload loads the entry and shows it in a modal dialog. It shows nothing when
    ''' no log row has both pLogId and pAddressId, so an id from another address is refused
    ''' silently.
    ''' </summary>
    Public Overloads Shared Sub Show(pOwner As IWin32Window, pAddressId As Integer, pLogId As Integer, pName As String)
        Using db As New TorriTixDataContext
            Dim log = db.tbl_CustomerContactLogs.FirstOrDefault(Function(l) l.col_ID = pLogId AndAlso l.col_CustomerID = pAddressId)
            If log Is Nothing Then Return
            Using dialog As New ContactLogDialog
                dialog.Text = pName
                ' The lines are the date in the culture's general short format, then the contact
                ' type with its value, then the subject, a blank line, and the text.
                dialog.m_Text.Text = String.Join(Environment.NewLine, {log.col_RDate.ToString("g"),
                    Translations.Instance.ContactLogTypes.GetValue(log.col_ContactTypeID) & " " & log.col_ContactValue,
                    log.col_Subject, String.Empty, log.col_Text})
                ' The outer Using keeps the data context open until the dialog is closed.
                dialog.ShowDialog(pOwner)
            End Using
        End Using
    End Sub

    Private m_Text As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}

    ''' <summary>
    ''' The constructor is private, so a dialog is built only through Show.
    ''' </summary>
    Private Sub New()
        Dim vClose As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        ' Docking lays out the last-added control first, so the bottom button is placed before the
        ' text box fills the space that is left.
        Controls.Add(m_Text)
        Controls.Add(vClose)
        AcceptButton = vClose
        ' Enter and Escape both close the dialog through the one OK button.
        CancelButton = vClose
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(420, 320)
    End Sub

End Class
