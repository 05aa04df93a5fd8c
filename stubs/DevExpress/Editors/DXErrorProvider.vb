' Stands in for DevExpress.XtraEditors.DXErrorProvider: error marks next to controls (Windows Forms ErrorProvider) and rule-based validation.
Namespace DevExpress.XtraEditors.DXErrorProvider

    Public Enum ErrorType
        None = 0
        Information = 2
        Warning = 3
        Critical = 4
    End Enum

    Public Enum ConditionOperator
        None = 0
        IsBlank = 1
        IsNotBlank = 2
    End Enum

    Public Enum ValidationMode
        [Default] = 0
        Manual = 2
    End Enum

    Public Class DXErrorProvider
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _critical As New ErrorProvider() With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}
        Private ReadOnly _warning As New ErrorProvider() With {.BlinkStyle = ErrorBlinkStyle.NeverBlink, .Icon = SystemIcons.Warning}
        Private ReadOnly _marked As New HashSet(Of Control)()

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property ContainerControl As ContainerControl
            Get
                Return _critical.ContainerControl
            End Get
            Set(value As ContainerControl)
                _critical.ContainerControl = value
                _warning.ContainerControl = value
            End Set
        End Property

        ''' <summary>Shows the errors a bound data source reports through IDataErrorInfo.</summary>
        Public Property DataSource As Object
            Get
                Return _critical.DataSource
            End Get
            Set(value As Object)
                _critical.DataSource = value
            End Set
        End Property

        Public Sub UpdateBinding()
            If _critical.DataSource IsNot Nothing Then _critical.UpdateBinding()
        End Sub

        Public Sub SetError(control As Control, errorText As String, errorType As ErrorType)
            If control Is Nothing Then Return
            ' Information gets the same warning icon as Warning here, while the DevExpress
            ' DXErrorProvider shows a separate information icon for ErrorType.Information.
            Dim isWarning = errorType = ErrorType.Warning OrElse errorType = ErrorType.Information
            _critical.SetError(control, If(isWarning, "", If(errorText, "")))
            _warning.SetError(control, If(isWarning, If(errorText, ""), ""))
            If String.IsNullOrEmpty(errorText) Then _marked.Remove(control) Else _marked.Add(control)
        End Sub

        Public Sub ClearErrors()
            For Each c In _marked.ToList()
                _critical.SetError(c, "")
                _warning.SetError(c, "")
            Next
            _marked.Clear()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                _critical.Dispose()
                _warning.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public MustInherit Class ValidationRuleBase
        Public Property ErrorText As String = ""
        Public Property ErrorType As ErrorType = ErrorType.Critical

        Public MustOverride Function Validate(control As Control, value As Object) As Boolean
    End Class

    Public Class ConditionValidationRule
        Inherits ValidationRuleBase

        Public Property ConditionOperator As ConditionOperator

        Public Overrides Function Validate(control As Control, value As Object) As Boolean
            Dim blank = value Is Nothing OrElse TypeOf value Is DBNull OrElse String.IsNullOrWhiteSpace(Convert.ToString(value))
            Select Case ConditionOperator
                Case ConditionOperator.IsNotBlank : Return Not blank
                Case ConditionOperator.IsBlank : Return blank
                Case Else : Return True
            End Select
        End Function
    End Class

    Public Class DXValidationProvider
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _rules As New Dictionary(Of Control, ValidationRuleBase)()
        Private ReadOnly _errors As New DXErrorProvider()


        Public Property ValidationMode As ValidationMode = ValidationMode.Default

        Public Sub SetValidationRule(control As Control, rule As ValidationRuleBase)
            If control Is Nothing Then Return
            If rule Is Nothing Then
                _rules.Remove(control)
                Return
            End If
            If Not _rules.ContainsKey(control) Then AddHandler control.Validating, AddressOf Control_Validating
            _rules(control) = rule
        End Sub

        Public Function GetValidationRule(control As Control) As ValidationRuleBase
            Dim rule As ValidationRuleBase = Nothing
            _rules.TryGetValue(control, rule)
            Return rule
        End Function

        ''' <summary>Checks every control against its rule, marks the failures; True when all pass.</summary>
        Public Function Validate() As Boolean
            Dim ok = True
            For Each pair In _rules
                If Not ValidateControl(pair.Key, pair.Value) Then ok = False
            Next
            Return ok
        End Function

        Private Function ValidateControl(control As Control, rule As ValidationRuleBase) As Boolean
            Dim value As Object = If(TypeOf control Is BaseEdit, DirectCast(control, BaseEdit).EditValue, control.Text)
            If TypeOf control Is BaseEdit AndAlso TypeOf value Is String Then value = control.Text
            Dim valid = rule.Validate(control, value)
            _errors.SetError(control, If(valid, "", rule.ErrorText), rule.ErrorType)
            Return valid
        End Function

        Private Sub Control_Validating(sender As Object, e As CancelEventArgs)
            If ValidationMode = ValidationMode.Manual Then Return
            Dim c = DirectCast(sender, Control)
            Dim rule = GetValidationRule(c)
            If rule IsNot Nothing Then ValidateControl(c, rule)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
