' Builds the process-wide application context. A lazily created single instance owns a form
' registry, which maps form kinds to form classes, and a command handler that reads that same
' registry. Construction creates the registry before the handler and then registers four modules,
' each of which receives the context so it can reach both. The registry fills its map in its own
' constructor, and looking up a kind that is not mapped throws.
Imports Torritix.Interop

Friend Class FormRegistry
Implements IFormRegstry

    Private m_Map As Dictionary(Of EnumFormType, FormRegisterInfo)

    Public Sub New()
        m_Map = New Dictionary(Of EnumFormType, FormRegisterInfo)
        Register(EnumFormType.Animal, GetType(AnimalForm))
        Register(EnumFormType.Customer, GetType(CustomerForm))
    End Sub

    Private Sub Register(pFormType As EnumFormType, pType As Type) Implements IFormRegstry.Register
        Dim lRegisterInfo As FormRegisterInfo = New FormRegisterInfo()
        lRegisterInfo.FormType = pType
        ' Assigning by key rather than calling Add means that registering the same kind twice
        ' keeps the last type instead of throwing.
        m_Map(pFormType) = lRegisterInfo
    End Sub

    Public Function GetForm(pFormType As EnumFormType) As FormRegisterInfo Implements IFormRegstry.GetForm
        ' The check turns the dictionary's KeyNotFoundException into an ArgumentException with a
        ' fixed message.
        If (Not m_Map.ContainsKey(pFormType)) Then
            Throw New ArgumentException("Form type not found.")
        End If

        Return m_Map(pFormType)
    End Function
End Class

Friend Class ApplicationContext
    Implements IApplicationContext

    Private Shared m_Instance As ApplicationContext
    Private m_FormRegistry As IFormRegstry
    Private m_Modules As List(Of IModule)
    Private m_CommandHandler As ICommandHandler

    Private Sub New()
        m_Modules = New List(Of IModule)
        m_FormRegistry = New FormRegistry()
        ' The registry and the handler must exist before any module registers, because each module
        ' is handed this context and can reach both through its properties.
        m_CommandHandler = New CommandHandler(m_FormRegistry)

        RegisterModule(New Customers.CustomerModule())
        RegisterModule(New TaskManager.TaskManagerModule())
        RegisterModule(New Lanbetix.Insemination.InseminationModule())
        RegisterModule(New Lanbetix.Practice.PracticeModule())
    End Sub

    Public Shared ReadOnly Property Instance As ApplicationContext
        Get
            ' The instance is created on first read, and that first read also constructs and
            ' registers all four modules.
            If (m_Instance Is Nothing) Then m_Instance = New ApplicationContext()
            Return m_Instance
        End Get
    End Property

    Public ReadOnly Property FormRegistry As IFormRegstry Implements IApplicationContext.FormRegistry
        Get
            Return m_FormRegistry
        End Get
    End Property

    Public ReadOnly Property CommandHandler As ICommandHandler Implements IApplicationContext.CommandHandler
        Get
            Return m_CommandHandler
        End Get
    End Property

    Private Sub RegisterModule(pModule As IModule)
        m_Modules.Add(pModule)
        ' The module is added to the list first and then asked to register itself against this
        ' context.
        pModule.Register(Me)
    End Sub
End Class
