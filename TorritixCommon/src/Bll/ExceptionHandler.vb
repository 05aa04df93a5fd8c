Imports System.Windows.Forms

Namespace Torritix.Common.Bll

    ''' <summary>Shows errors to the user and writes them to the error log.</summary>
    Public NotInheritable Class ExceptionHandler

        Private Sub New()
        End Sub

        Private Shared ReadOnly Property Caption As String
            Get
                Return LanguageLib.AppName
            End Get
        End Property

        Public Shared Sub LogError(pException As Exception)
            Torritix.Logging.Error.WriteToErrorLog(pException)
        End Sub

        ''' <summary>Logs the exception and shows its message.</summary>
        Public Shared Sub ShowMessage(pException As Exception)
            LogError(pException)
            MessageBox.Show(pException.Message, Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Public Shared Sub ShowThisMessage(pMessage As String, pIcon As MessageBoxIcon)
            MessageBox.Show(pMessage, Caption, MessageBoxButtons.OK, pIcon)
        End Sub

        ''' <summary>
        ''' Logs the exception and shows it with the choice of sending it on to TorriTix.
        ''' Returns True when the user chose to send it (the caller then rethrows it to the application's handler).
        ''' </summary>
        Public Shared Function ShowErrorWithOptionToSubmit(pException As Exception) As Boolean
            LogError(pException)
            Dim text = pException.Message & Environment.NewLine & Environment.NewLine & Torritix.Common.Resources.ErrorsRes.SendExceptionToTorriTix
            Return MessageBox.Show(text, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.Yes
        End Function

    End Class

End Namespace
