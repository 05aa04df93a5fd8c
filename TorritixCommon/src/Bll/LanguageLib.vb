Imports System.Windows.Forms
Imports Torritix.Common.Resources

Namespace Torritix.Common.Bll

    ''' <summary>The user's language and the texts and message boxes in it.</summary>
    Public NotInheritable Class LanguageLib

        Private Sub New()
        End Sub

        ''' <summary>The program's name, the caption of its message boxes.</summary>
        Public Shared Property AppName As String = "TorriTix"

        ''' <summary>Language code of the texts (the enterprise language unless the user has one of his own).</summary>
        Public Shared ReadOnly Property Languagecode As String
            Get
                Return LookupSystem.LanguageCode
            End Get
        End Property

        Public Shared Function GetErrorResText(pKey As String) As String
            Return If(ErrorsRes.ResourceManager.GetString(pKey, ErrorsRes.Culture), pKey)
        End Function

        Public Shared Function GetStringsResText(pKey As String) As String
            Return If(StringsRes.ResourceManager.GetString(pKey, StringsRes.Culture), pKey)
        End Function

        Public Shared Sub ShowError(pMessage As String)
            MessageBox.Show(pMessage, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        ''' <summary>Asks a yes/no question; the message may hold {0}, {1}... for the arguments.</summary>
        Public Shared Function ShowConfirm(pMessage As String, ParamArray pArgs As Object()) As DialogResult
            Dim text = If(pArgs IsNot Nothing AndAlso pArgs.Length > 0, String.Format(pMessage, pArgs), pMessage)
            Return MessageBox.Show(text, AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End Function

    End Class

    ''' <summary>The language and date formats the look-ups use.</summary>
    Public NotInheritable Class LookupSystem

        Private Sub New()
        End Sub

        ''' <summary>The signed-in user's language, else the enterprise language.</summary>
        Public Shared ReadOnly Property LanguageCode As String
            Get
                If Not String.IsNullOrEmpty(Torritix.Security.User.UserLanguageCode) Then Return Torritix.Security.User.UserLanguageCode
                Return Torritix.AppConfig.Settings.Enterprise.LanguageCode
            End Get
        End Property

        ''' <summary>The date in the short date form of the enterprise's country.</summary>
        Public Shared Function GetShortDateString(pDate As DateTime) As String
            Return pDate.ToString(Torritix.Utility.CountryCultureInfo.GetCurrentCultureInfo(Torritix.AppConfig.Settings.Enterprise.CountryCode).DateTimeFormat.ShortDatePattern)
        End Function

    End Class

    ''' <summary>Tells the open modules that data of another module changed.</summary>
    Public NotInheritable Class InterModuleMessaging

        Private Sub New()
        End Sub

        Public Shared Event OnAppointmentStatusWasUpdated As EventHandler
        Public Shared Event OnCustomerDataWasUpdated As EventHandler(Of CustomerChangedEventArgs)

        Public Shared Sub AppointmentStatusHasBeenUpdated()
            RaiseEvent OnAppointmentStatusWasUpdated(Nothing, EventArgs.Empty)
        End Sub

    End Class

    Public Class CustomerChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property CustomerId As Integer
    End Class

    ''' <summary>An e-mail address to send to.</summary>
    Public Class EmailAddressInfo
        Public Sub New(pAddress As System.Net.Mail.MailAddress)
            Address = pAddress
        End Sub
        Public ReadOnly Property Address As System.Net.Mail.MailAddress
        Public Overrides Function ToString() As String
            Return Address.ToString()
        End Function
    End Class

    ''' <summary>A customer's e-mail address, with the customer and the contact row it came from.</summary>
    Public Class CustomerEmailAddressInfo
        Inherits EmailAddressInfo
        Public Sub New(pAddress As System.Net.Mail.MailAddress, pCustomerId As Integer, pContactId As Integer)
            MyBase.New(pAddress)
            CustomerId = pCustomerId
            ContactId = pContactId
        End Sub
        Public ReadOnly Property CustomerId As Integer
        Public ReadOnly Property ContactId As Integer
    End Class

End Namespace
