' Stands in for the rules part of Windows Workflow Foundation (System.Workflow.Activities.Rules), which
' Mono does not have. A rule set holds rules whose conditions and actions are CodeDom expressions and
' statements; Execute runs each active rule once, highest priority first (no forward chaining).
Imports System.CodeDom
Imports System.Reflection
Imports System.Workflow.ComponentModel.Compiler
Imports Microsoft.VisualBasic.CompilerServices

Namespace System.Workflow.Activities.Rules

    Public Enum RuleChainingBehavior
        None = 0
        UpdateOnly = 1
        Full = 2
    End Enum

    Public Enum RuleReevaluationBehavior
        Never = 0
        Always = 1
    End Enum

    Public Class RuleSet
        Public Property Name As String
        Public Property Description As String
        Public Property ChainingBehavior As RuleChainingBehavior = RuleChainingBehavior.Full
        Public ReadOnly Property Rules As New List(Of Rule)

        Public Function Validate(ByVal validation As RuleValidation) As Boolean
            For Each r In Rules
                If r.Condition IsNot Nothing Then r.Condition.Validate(validation)
                For Each a In r.ThenActions.Concat(r.ElseActions)
                    a.Validate(validation)
                Next
            Next
            Return validation.Errors.Count = 0
        End Function

        Public Sub Execute(ByVal execution As RuleExecution)
            For Each r In Rules.Where(Function(x) x.Active).OrderByDescending(Function(x) x.Priority).ToList()
                Dim actions = If(r.Condition Is Nothing OrElse r.Condition.Evaluate(execution), r.ThenActions, r.ElseActions)
                For Each a In actions
                    a.Execute(execution)
                    If execution.Halted Then Return
                Next
            Next
        End Sub
    End Class

    Public Class Rule
        Public Property Name As String
        Public Property Description As String
        Public Property Priority As Integer
        Public Property Active As Boolean = True
        Public Property ReevaluationBehavior As RuleReevaluationBehavior = RuleReevaluationBehavior.Always
        Public Property Condition As RuleCondition
        Public ReadOnly Property ThenActions As New List(Of RuleAction)
        Public ReadOnly Property ElseActions As New List(Of RuleAction)
    End Class

    Public MustInherit Class RuleCondition
        Public Property Name As String
        Public MustOverride Function Evaluate(ByVal execution As RuleExecution) As Boolean
        Public MustOverride Sub Validate(ByVal validation As RuleValidation)
    End Class

    Public Class RuleExpressionCondition
        Inherits RuleCondition

        Public Property Expression As CodeExpression

        Public Overrides Function Evaluate(ByVal execution As RuleExecution) As Boolean
            Return CBool(CodeDomRules.Evaluate(Expression, execution))
        End Function

        Public Overrides Sub Validate(ByVal validation As RuleValidation)
            CodeDomRules.Validate(Expression, validation)
        End Sub
    End Class

    Public MustInherit Class RuleAction
        Public MustOverride Sub Execute(ByVal execution As RuleExecution)
        Public Overridable Sub Validate(ByVal validation As RuleValidation)
        End Sub
    End Class

    Public Class RuleStatementAction
        Inherits RuleAction

        Public Property CodeDomStatement As CodeStatement

        Public Overrides Sub Execute(ByVal execution As RuleExecution)
            CodeDomRules.Execute(CodeDomStatement, execution)
        End Sub

        Public Overrides Sub Validate(ByVal validation As RuleValidation)
            CodeDomRules.Validate(CodeDomStatement, validation)
        End Sub
    End Class

    Public Class RuleHaltAction
        Inherits RuleAction

        Public Overrides Sub Execute(ByVal execution As RuleExecution)
            execution.Halted = True
        End Sub
    End Class

    ''' <summary>
    ''' Tells a chaining engine which value an action changed; rules run once here, so it does nothing.
    ''' </summary>
    Public Class RuleUpdateAction
        Inherits RuleAction

        Public Property Path As String

        Public Overrides Sub Execute(ByVal execution As RuleExecution)
        End Sub
    End Class

    Public Class RuleValidation
        Public ReadOnly Property ThisType As Type
        Public ReadOnly Property Errors As New ValidationErrorCollection

        Public Sub New(ByVal thisType As Type, ByVal typeProvider As ITypeProvider)
            Me.ThisType = thisType
        End Sub
    End Class

    Public Class RuleExecution
        Public ReadOnly Property Validation As RuleValidation
        Public ReadOnly Property ThisObject As Object
        Public Property Halted As Boolean

        Public Sub New(ByVal validation As RuleValidation, ByVal thisObject As Object)
            Me.Validation = validation
            Me.ThisObject = thisObject
        End Sub
    End Class

    ''' <summary>
    ''' Evaluates the CodeDom expressions and statements of rules against the object of a RuleExecution.
    ''' </summary>
    Friend Module CodeDomRules

        Private NotInheritable Class StaticTarget
            Public ReadOnly Type As Type
            Public Sub New(ByVal t As Type)
                Type = t
            End Sub
        End Class

        Friend Function ResolveType(ByVal reference As CodeTypeReference) As Type
            Dim name = reference.BaseType
            Dim t = Type.GetType(name)
            If t IsNot Nothing Then Return t
            For Each asm In AppDomain.CurrentDomain.GetAssemblies()
                t = asm.GetType(name)
                If t IsNot Nothing Then Return t
            Next
            Throw New InvalidOperationException("Type '" & name & "' is not known.")
        End Function

        Friend Function Evaluate(ByVal e As CodeExpression, ByVal x As RuleExecution) As Object
            Select Case True
                Case TypeOf e Is CodePrimitiveExpression
                    Return DirectCast(e, CodePrimitiveExpression).Value
                Case TypeOf e Is CodeThisReferenceExpression
                    Return x.ThisObject
                Case TypeOf e Is CodeTypeReferenceExpression
                    Return New StaticTarget(ResolveType(DirectCast(e, CodeTypeReferenceExpression).Type))
                Case TypeOf e Is CodePropertyReferenceExpression
                    Dim p = DirectCast(e, CodePropertyReferenceExpression)
                    Return GetValue(Evaluate(p.TargetObject, x), p.PropertyName)
                Case TypeOf e Is CodeFieldReferenceExpression
                    Dim f = DirectCast(e, CodeFieldReferenceExpression)
                    Return GetValue(Evaluate(f.TargetObject, x), f.FieldName)
                Case TypeOf e Is CodeMethodInvokeExpression
                    Dim m = DirectCast(e, CodeMethodInvokeExpression)
                    Dim args = m.Parameters.Cast(Of CodeExpression)().Select(Function(a) Evaluate(a, x)).ToArray()
                    Dim target = Evaluate(m.Method.TargetObject, x)
                    If TypeOf target Is StaticTarget Then
                        Return NewLateBinding.LateGet(Nothing, DirectCast(target, StaticTarget).Type, m.Method.MethodName, args, Nothing, Nothing, Nothing)
                    End If
                    Return NewLateBinding.LateGet(target, Nothing, m.Method.MethodName, args, Nothing, Nothing, Nothing)
                Case TypeOf e Is CodeCastExpression
                    Dim c = DirectCast(e, CodeCastExpression)
                    Return Conversions.ChangeType(Evaluate(c.Expression, x), ResolveType(c.TargetType))
                Case TypeOf e Is CodeDirectionExpression
                    Return Evaluate(DirectCast(e, CodeDirectionExpression).Expression, x)
                Case TypeOf e Is CodeBinaryOperatorExpression
                    Return Binary(DirectCast(e, CodeBinaryOperatorExpression), x)
                Case Else
                    Throw New NotSupportedException("Rule expression " & e.GetType().Name & " is not supported.")
            End Select
        End Function

        Private Function Binary(ByVal b As CodeBinaryOperatorExpression, ByVal x As RuleExecution) As Object
            Dim l = Evaluate(b.Left, x)
            Select Case b.Operator
                Case CodeBinaryOperatorType.BooleanAnd
                    Return CBool(l) AndAlso CBool(Evaluate(b.Right, x))
                Case CodeBinaryOperatorType.BooleanOr
                    Return CBool(l) OrElse CBool(Evaluate(b.Right, x))
            End Select
            Dim r = Evaluate(b.Right, x)
            Select Case b.Operator
                Case CodeBinaryOperatorType.Add : Return Operators.AddObject(l, r)
                Case CodeBinaryOperatorType.Subtract : Return Operators.SubtractObject(l, r)
                Case CodeBinaryOperatorType.Multiply : Return Operators.MultiplyObject(l, r)
                Case CodeBinaryOperatorType.Divide : Return Operators.DivideObject(l, r)
                Case CodeBinaryOperatorType.Modulus : Return Operators.ModObject(l, r)
                Case CodeBinaryOperatorType.BitwiseAnd : Return Operators.AndObject(l, r)
                Case CodeBinaryOperatorType.BitwiseOr : Return Operators.OrObject(l, r)
                Case CodeBinaryOperatorType.IdentityEquality : Return Object.Equals(l, r)
                Case CodeBinaryOperatorType.IdentityInequality : Return Not Object.Equals(l, r)
                Case CodeBinaryOperatorType.ValueEquality
                    If l Is Nothing OrElse r Is Nothing Then Return l Is r
                    Return Operators.ConditionalCompareObjectEqual(l, r, False)
                Case CodeBinaryOperatorType.LessThan : Return l IsNot Nothing AndAlso r IsNot Nothing AndAlso Operators.ConditionalCompareObjectLess(l, r, False)
                Case CodeBinaryOperatorType.LessThanOrEqual : Return l IsNot Nothing AndAlso r IsNot Nothing AndAlso Operators.ConditionalCompareObjectLessEqual(l, r, False)
                Case CodeBinaryOperatorType.GreaterThan : Return l IsNot Nothing AndAlso r IsNot Nothing AndAlso Operators.ConditionalCompareObjectGreater(l, r, False)
                Case CodeBinaryOperatorType.GreaterThanOrEqual : Return l IsNot Nothing AndAlso r IsNot Nothing AndAlso Operators.ConditionalCompareObjectGreaterEqual(l, r, False)
                Case Else
                    Throw New NotSupportedException("Rule operator " & b.Operator.ToString() & " is not supported.")
            End Select
        End Function

        Private Function GetValue(ByVal target As Object, ByVal name As String) As Object
            If TypeOf target Is StaticTarget Then
                Dim t = DirectCast(target, StaticTarget).Type
                Dim p = t.GetProperty(name, BindingFlags.Public Or BindingFlags.Static)
                If p IsNot Nothing Then Return p.GetValue(Nothing, Nothing)
                Return t.GetField(name, BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing)
            End If
            Return NewLateBinding.LateGet(target, Nothing, name, New Object() {}, Nothing, Nothing, Nothing)
        End Function

        Friend Sub Execute(ByVal s As CodeStatement, ByVal x As RuleExecution)
            Select Case True
                Case TypeOf s Is CodeAssignStatement
                    Dim a = DirectCast(s, CodeAssignStatement)
                    Dim value = Evaluate(a.Right, x)
                    Select Case True
                        Case TypeOf a.Left Is CodePropertyReferenceExpression
                            Dim p = DirectCast(a.Left, CodePropertyReferenceExpression)
                            NewLateBinding.LateSet(Evaluate(p.TargetObject, x), Nothing, p.PropertyName, New Object() {value}, Nothing, Nothing)
                        Case TypeOf a.Left Is CodeFieldReferenceExpression
                            Dim f = DirectCast(a.Left, CodeFieldReferenceExpression)
                            NewLateBinding.LateSet(Evaluate(f.TargetObject, x), Nothing, f.FieldName, New Object() {value}, Nothing, Nothing)
                        Case Else
                            Throw New NotSupportedException("Rule assignment to " & a.Left.GetType().Name & " is not supported.")
                    End Select
                Case TypeOf s Is CodeExpressionStatement
                    Evaluate(DirectCast(s, CodeExpressionStatement).Expression, x)
                Case Else
                    Throw New NotSupportedException("Rule statement " & s.GetType().Name & " is not supported.")
            End Select
        End Sub

        ''' <summary>
        ''' Checks that each member a rule reads or writes on the rule's object exists on its type.
        ''' </summary>
        Friend Sub Validate(ByVal o As Object, ByVal v As RuleValidation)
            Select Case True
                Case o Is Nothing
                Case TypeOf o Is CodeAssignStatement
                    Validate(DirectCast(o, CodeAssignStatement).Left, v)
                    Validate(DirectCast(o, CodeAssignStatement).Right, v)
                Case TypeOf o Is CodeExpressionStatement
                    Validate(DirectCast(o, CodeExpressionStatement).Expression, v)
                Case TypeOf o Is CodeBinaryOperatorExpression
                    Validate(DirectCast(o, CodeBinaryOperatorExpression).Left, v)
                    Validate(DirectCast(o, CodeBinaryOperatorExpression).Right, v)
                Case TypeOf o Is CodeCastExpression
                    Validate(DirectCast(o, CodeCastExpression).Expression, v)
                Case TypeOf o Is CodeMethodInvokeExpression
                    Dim m = DirectCast(o, CodeMethodInvokeExpression)
                    CheckMember(m.Method.TargetObject, m.Method.MethodName, v)
                    For Each a As CodeExpression In m.Parameters
                        Validate(a, v)
                    Next
                Case TypeOf o Is CodePropertyReferenceExpression
                    Dim p = DirectCast(o, CodePropertyReferenceExpression)
                    CheckMember(p.TargetObject, p.PropertyName, v)
                Case TypeOf o Is CodeFieldReferenceExpression
                    Dim f = DirectCast(o, CodeFieldReferenceExpression)
                    CheckMember(f.TargetObject, f.FieldName, v)
            End Select
        End Sub

        Private Sub CheckMember(ByVal target As CodeExpression, ByVal name As String, ByVal v As RuleValidation)
            If TypeOf target Is CodeThisReferenceExpression Then
                If v.ThisType IsNot Nothing AndAlso v.ThisType.GetMember(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static).Length = 0 Then
                    v.Errors.Add(New ValidationError("'" & name & "' is not a member of '" & v.ThisType.Name & "'.", 0))
                End If
            Else
                Validate(target, v)
            End If
        End Sub

    End Module

End Namespace

Namespace System.Workflow.ComponentModel.Compiler

    Public Interface ITypeProvider
    End Interface

    Public Class ValidationError
        Public Property ErrorText As String
        Public Property ErrorNumber As Integer

        Public Sub New(ByVal errorText As String, ByVal errorNumber As Integer)
            Me.ErrorText = errorText
            Me.ErrorNumber = errorNumber
        End Sub
    End Class

    Public Class ValidationErrorCollection
        Inherits System.Collections.ObjectModel.Collection(Of ValidationError)
    End Class

End Namespace
