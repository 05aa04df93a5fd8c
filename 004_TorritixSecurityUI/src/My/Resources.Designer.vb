Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Torritix.Security.UI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Select an account client..
        '''</summary>
        Friend ReadOnly Property AskAccountClient() As String
            Get
                Return ResourceManager.GetString("AskAccountClient", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The layout needs a title..
        '''</summary>
        Friend ReadOnly Property LayoutTitleMissing() As String
            Get
                Return ResourceManager.GetString("LayoutTitleMissing", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Logging in, please wait....
        '''</summary>
        Friend ReadOnly Property LogginInWait() As String
            Get
                Return ResourceManager.GetString("LogginInWait", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Login failed..
        '''</summary>
        Friend ReadOnly Property LoginFailure() As String
            Get
                Return ResourceManager.GetString("LoginFailure", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Missing user name or password..
        '''</summary>
        Friend ReadOnly Property MissingUNameOrPwd() As String
            Get
                Return ResourceManager.GetString("MissingUNameOrPwd", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Your password has expired..
        '''</summary>
        Friend ReadOnly Property PasswordExpired() As String
            Get
                Return ResourceManager.GetString("PasswordExpired", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property realvista_communications_close_session_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_communications_close_session_128", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property realvista_database_primary_key_90() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_database_primary_key_90", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property realvista_mobile_numeric_keypad_90() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_mobile_numeric_keypad_90", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Speed login.
        '''</summary>
        Friend ReadOnly Property SpeedLogin() As String
            Get
                Return ResourceManager.GetString("SpeedLogin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Wrong user name or password..
        '''</summary>
        Friend ReadOnly Property WrongUNameOrPwd() As String
            Get
                Return ResourceManager.GetString("WrongUNameOrPwd", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to You will be logged out in {0} seconds..
        '''</summary>
        Friend ReadOnly Property YouWillBeLoggedOut() As String
            Get
                Return ResourceManager.GetString("YouWillBeLoggedOut", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
