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
    Public Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Torritix.Customers.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property clean_accounting_money_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clean_accounting_money_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Inactive.
        '''</summary>
        Public ReadOnly Property colInactive() As String
            Get
                Return ResourceManager.GetString("colInactive", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Name.
        '''</summary>
        Public ReadOnly Property colName() As String
            Get
                Return ResourceManager.GetString("colName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Visit address.
        '''</summary>
        Public ReadOnly Property colVisitAddress() As String
            Get
                Return ResourceManager.GetString("colVisitAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Zip code.
        '''</summary>
        Public ReadOnly Property colZipCode() As String
            Get
                Return ResourceManager.GetString("colZipCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property History() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("History", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Anonymize the selected customers?.
        '''</summary>
        Public ReadOnly Property MessageConfirmAnonymization() As String
            Get
                Return ResourceManager.GetString("MessageConfirmAnonymization", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Customers: {0}.
        '''</summary>
        Public ReadOnly Property MessageCustomersCount() As String
            Get
                Return ResourceManager.GetString("MessageCustomersCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Delete this address?.
        '''</summary>
        Public ReadOnly Property MessageDeleteAddress() As String
            Get
                Return ResourceManager.GetString("MessageDeleteAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Please select customers..
        '''</summary>
        Public ReadOnly Property MessagePleaseSelectCustomers() As String
            Get
                Return ResourceManager.GetString("MessagePleaseSelectCustomers", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Selected: {0}.
        '''</summary>
        Public ReadOnly Property MessageSelectedCount() As String
            Get
                Return ResourceManager.GetString("MessageSelectedCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Medical records duration: {0}, expected lifetime: {1}.
        '''</summary>
        Public ReadOnly Property MessageSettings() As String
            Get
                Return ResourceManager.GetString("MessageSettings", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_accounting_notes_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_accounting_notes_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_business_trophy_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_business_trophy_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_communications_profile_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_communications_profile_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_communications_status_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_communications_status_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_communications_warnings_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_communications_warnings_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_educationicons_veterinary_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_educationicons_veterinary_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_mailicons_contacts_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_mailicons_contacts_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_mobile_log_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_mobile_log_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_mobile_nokia_maps_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_mobile_nokia_maps_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_networking_user_id_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_networking_user_id_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_projectmanagment_communications_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_projectmanagment_communications_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property realvista_text_zoom_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("realvista_text_zoom_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property sophistique_computergadgets_robotic_pet_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sophistique_computergadgets_robotic_pet_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property supervista_accounting_calendar_month_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("supervista_accounting_calendar_month_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
