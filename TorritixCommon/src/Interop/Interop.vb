Namespace Torritix.Interop

    ''' <summary>The kinds of form a module can register and other parts can ask for.</summary>
    Public Enum EnumFormType
        ListView = 0
        DetailView = 1
        Customer = 2
        Animal = 3
        CustomerForm = Customer
        AnimalForm = Animal
    End Enum

    Public Enum EnumFormOpenAction
        SingleInstance = 0
        MultipleInstance = 1
    End Enum

    ''' <summary>The form class that opens for a form type.</summary>
    Public Class FormRegisterInfo
        Public Property FormType As Type
    End Class

    Public Interface IFormRegstry
        Sub Register(pFormType As EnumFormType, pType As Type)
        Function GetForm(pFormType As EnumFormType) As FormRegisterInfo
    End Interface

    Public Interface ICommand
    End Interface

    Public Interface ICommandHandler
        Sub Execute(command As ICommand)
    End Interface

    Public Interface IApplicationContext
        ReadOnly Property FormRegistry As IFormRegstry
        ReadOnly Property CommandHandler As ICommandHandler
    End Interface

    ''' <summary>A part of the program that registers its forms with the application.</summary>
    Public Interface IModule
        Sub Register(app As IApplicationContext)
    End Interface

    ''' <summary>Opens the form registered for a form type.</summary>
    Public Class OpenFormCommand
        Implements ICommand
        Public Sub New()
        End Sub
        Public Sub New(pFormType As EnumFormType, Optional pOpenAction As EnumFormOpenAction = EnumFormOpenAction.SingleInstance)
            FormType = pFormType
            OpenAction = pOpenAction
        End Sub
        Public Property FormType As EnumFormType
        Public Property OpenAction As EnumFormOpenAction = EnumFormOpenAction.SingleInstance
    End Class

    ''' <summary>Shows a record in the form registered for a form type.</summary>
    Public Class NavigateRecordCommand
        Implements ICommand
        Public Sub New()
        End Sub
        Public Sub New(pFormType As EnumFormType, pID As Integer)
            FormType = pFormType
            ID = pID
        End Sub
        Public Property FormType As EnumFormType
        Public Property ID As Integer
    End Class

    ''' <summary>The application's services for the parts: the main window and the application context.</summary>
    Public NotInheritable Class Interfaces

        Private Sub New()
        End Sub

        Private Shared m_ApplicationContext As IApplicationContext

        ''' <summary>The application context (form registry and command handler) the program set at start.</summary>
        Public Shared ReadOnly Property ApplicationContext As IApplicationContext
            Get
                Return m_ApplicationContext
            End Get
        End Property

        Public Shared Sub SetApplicationContext(pContext As IApplicationContext)
            m_ApplicationContext = pContext
        End Sub

        ''' <summary>The medicine services of the program (set at start).</summary>
        Public Shared Property MedicineService As Object

        ''' <summary>Shows the record in the form registered for the form type.</summary>
        Public Shared Sub NavigateToRecord(pFormType As EnumFormType, pID As Integer)
            If ApplicationContext Is Nothing Then Throw New InvalidOperationException("No application context has been set.")
            ApplicationContext.CommandHandler.Execute(New NavigateRecordCommand(pFormType, pID))
        End Sub

        ''' <summary>The program's main window: the open form named "Main"; Nothing while it is not open.</summary>
        Public Shared ReadOnly Property Main As Torritix.Common.Bll.iMDIParent
            Get
                Return TryCast(System.Windows.Forms.Application.OpenForms("Main"), Torritix.Common.Bll.iMDIParent)
            End Get
        End Property

    End Class

End Namespace
