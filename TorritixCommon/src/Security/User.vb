Namespace Torritix.Security

    ''' <summary>
    ''' The signed-in session: who is logged in, at which account client, department and clinic.
    ''' Set by the login when a user is authenticated and cleared when the user logs out.
    ''' </summary>
    Public NotInheritable Class User

        Public Enum ShowBarItemsMode
            HideInsteadOfDisable = 0
            DisableInsteadOfHide = 1
        End Enum

        Private Sub New()
        End Sub

        Public Shared Property UserId As Integer
        Public Shared Property UserName As String = String.Empty
        Public Shared Property UserFullName As String = String.Empty
        Public Shared Property UserLanguageCode As String = String.Empty
        Public Shared Property AccountClientId As Integer
        Public Shared Property AccountClientName As String = String.Empty
        Public Shared Property DepartmentId As Integer
        Public Shared Property DepartmentName As String = String.Empty
        Public Shared Property ClinicID As Integer
        Public Shared Property ClinicName As String = String.Empty
        Public Shared Property CompanyName As String = String.Empty
        Public Shared Property IsSystemAdministrator As Boolean
        Public Shared Property IsAllianceAdministrator As Boolean
        Public Shared Property IsLdapUse As Integer
        Public Shared Property UserLoggedInBySmartCard As Boolean
        Public Shared Property ZissonUserName As String
        Public Shared Property OyatelUsingHardPhone As Boolean
        Public Shared Property ShowBarItems As ShowBarItemsMode = ShowBarItemsMode.HideInsteadOfDisable
        Public Shared Property PaymentServiceSettings As New PaymentServiceSettings
        Public Shared Property Layouts As IUserLayouts
        Public Shared Property ApplicationState As IApplicationState

        ''' <summary>Raised by CancelMySubscriptions so that the parts holding change notifications for this user drop them.</summary>
        Public Shared Event SubscriptionsCancelled As EventHandler

        Public Shared Sub CancelMySubscriptions()
            RaiseEvent SubscriptionsCancelled(Nothing, EventArgs.Empty)
        End Sub

        ''' <summary>Signs the user in for the session.</summary>
        Public Shared Sub SignIn(pUserId As Integer, pUserName As String, pUserFullName As String, pAccountClientId As Integer, pAccountClientName As String,
                                 pDepartmentId As Integer, pDepartmentName As String, pClinicId As Integer, pClinicName As String)
            UserId = pUserId
            UserName = If(pUserName, String.Empty)
            UserFullName = If(pUserFullName, String.Empty)
            AccountClientId = pAccountClientId
            AccountClientName = If(pAccountClientName, String.Empty)
            DepartmentId = pDepartmentId
            DepartmentName = If(pDepartmentName, String.Empty)
            ClinicID = pClinicId
            ClinicName = If(pClinicName, String.Empty)
        End Sub

        ''' <summary>Ends the session: nobody is signed in afterwards.</summary>
        Public Shared Sub SignOut()
            UserId = 0
            UserName = String.Empty
            UserFullName = String.Empty
            UserLanguageCode = String.Empty
            AccountClientId = 0
            AccountClientName = String.Empty
            DepartmentId = 0
            DepartmentName = String.Empty
            ClinicID = 0
            ClinicName = String.Empty
            CompanyName = String.Empty
            IsSystemAdministrator = False
            IsAllianceAdministrator = False
            IsLdapUse = 0
            UserLoggedInBySmartCard = False
            ZissonUserName = Nothing
            OyatelUsingHardPhone = False
            PaymentServiceSettings = New PaymentServiceSettings
        End Sub

    End Class

    ''' <summary>The payment service accounts of the signed-in user's account client.</summary>
    Public Class PaymentServiceSettings
        Public Property Svea As New PaymentServiceProviderSettings
    End Class

    Public Class PaymentServiceProviderSettings
        ''' <summary>The customer that stands for the payment service provider in the customer register.</summary>
        Public Property PaymentServiceProviderCustomerID As Integer
    End Class

    ''' <summary>Saving and restoring the user's screen layouts; the implementation lives above the data layer.</summary>
    Public Interface IUserLayouts
        Sub ApplyUserSettings(pOwner As Object, ParamArray pArguments As Object())
        Sub SaveUserSettings(pOwner As Object, ParamArray pArguments As Object())
        Sub ResetUserSettings(pForm As System.Windows.Forms.Form)
        Sub ResetAllUserSettings()
        Function SaveCustomLayout(pControl As System.Windows.Forms.Control, pTitle As String, pDescription As String, pIsShared As Boolean) As Integer
        Sub SaveDockingPreferences(pDockManager As Object, pForm As System.Windows.Forms.Form)
        Sub LoadQuickAccessSettings(pToolbar As Object, pForm As System.Windows.Forms.Form)
        Sub SaveQuickAccessSettings(pToolbar As Object, pForm As System.Windows.Forms.Form)
        Sub ResetQuickAccessSettings()
        ''' <summary>The name of the skin the user chose (applied when read).</summary>
        Function LoadPreferredSkin() As String
        ''' <summary>The form whose layout was reset last (Nothing when none).</summary>
        Property ThisFormHasBeenReset As System.Windows.Forms.Form
    End Interface

    ''' <summary>The forms the user had open, restored on the next start; the implementation lives above the data layer.</summary>
    Public Interface IApplicationState
        Inherits IDisposable
        ''' <summary>The saved forms (FormState items).</summary>
        ReadOnly Property ApplicationState As IList
        Sub AddFormToApplicationState(pFormTypeName As String, pAssemblyName As String, pDataMode As Object)
        Sub SaveApplicationStateToDatabase()
    End Interface

End Namespace
