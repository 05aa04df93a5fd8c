' Registers form types with the host application's form registry, CustomerSearch as the list view
' and AddressForm as the detail view.
Imports Torritix.Interop
Imports Torritix.Journal

Public Class CustomerModule
    Implements IModule

    ''' <summary>
    ''' モジュールの達している一覧とUIを登録します。
    ''' </summary>
    Public Sub Register(ByVal app As IApplicationContext) Implements IModule.Register
        'アプリケーションへフォームを登録します。
        app.FormRegistry.Register(EnumFormType.ListView, GetType(CustomerSearch))
        app.FormRegistry.Register(EnumFormType.DetailView, GetType(AddressForm))
    End Sub
End Class
