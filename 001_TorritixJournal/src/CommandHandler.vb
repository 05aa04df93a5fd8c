' Dispatches commands by their runtime type. The public Execute uses reflection to find a private
' one-argument overload named Execute whose parameter type equals the command's exact type, and
' then invokes it. Each overload resolves the form class through the registry passed to the
' constructor. It then asks the open main window, cast to the MDI parent interface, to open a
' single instance of that form or navigate to a record.
Imports Torritix.Interop

Friend Class CommandHandler
    Implements ICommandHandler


    Private m_FormRegistry As IFormRegstry
    Public Sub New(pFormRegistry As IFormRegstry)
        m_FormRegistry = pFormRegistry
    End Sub

    Private ReadOnly Property Main() As Common.Bll.iMDIParent
        Get
            ' This looks up an open form by the name "Main", so the overloads below depend on a
            ' form with that name being open.
            Return Application.OpenForms.Item("Main")
        End Get
    End Property

    Private Function FindMethodByType(pType As Type) As Reflection.MethodInfo
        ' Only non-public instance methods are searched, so the public Execute is never matched. A
        ' new command needs its own private overload with the exact type, because a parameter of a
        ' base or interface type will not compare equal.
        Dim methods As Reflection.MethodInfo() = Me.GetType().GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        Dim commandHandlers = methods.Where(Function(m) m.Name = "Execute" AndAlso m.GetParameters().Length = 1).ToList()
        For Each handler In commandHandlers
            Dim parameters() As Reflection.ParameterInfo = handler.GetParameters()
            If (parameters(0).ParameterType = pType) Then
                Return handler
            End If
        Next

        Return Nothing
    End Function

    Public Sub Execute(command As ICommand) Implements ICommandHandler.Execute
        Dim m As Reflection.MethodInfo = FindMethodByType(command.GetType())

        If (m IsNot Nothing) Then
            ' Exceptions thrown inside the overload, such as the registry's ArgumentException,
            ' reach the caller wrapped in a TargetInvocationException.
            m.Invoke(Me, New Object() {command})
        Else
            Dim CommandTypeName = "Nothing"
            If (command IsNot Nothing) Then CommandTypeName = command.GetType().FullName
            Dim lMessage As String = String.Format("Handler for type {0} not found.", CommandTypeName)
            Throw New ArgumentException(lMessage)
        End If
    End Sub

    Private Sub Execute(command As OpenFormCommand)
        Dim lForm As FormRegisterInfo = m_FormRegistry.GetForm(command.FormType)
        Select Case command.OpenAction
            Case EnumFormOpenAction.SingleInstance
                Me.Main.MainHandler.OpenSingleInstance(lForm.FormType, "", False, False, False)
            Case EnumFormOpenAction.MultipleInstance
                Throw New System.NotImplementedException()
        End Select
    End Sub

    Private Sub Execute(command As NavigateRecordCommand)
        Dim lForm As FormRegisterInfo = m_FormRegistry.GetForm(command.FormType)

        ' The command's ID and the form class are passed on, so navigation depends on the
        ' command's form type being registered.
        Me.Main.MainHandler.GotoRec(lForm.FormType, command.ID, Nothing, False)
    End Sub
End Class
