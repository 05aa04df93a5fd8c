Imports System.Workflow.Activities.Rules

Namespace Torritix.Business.Rules

    ''' <summary>
    ''' Runs the business rules kept for an entity type. A rule set is named "clinicId|TypeName" (clinic -1: every clinic);
    ''' the rule sets come from RuleSetProvider, which the program sets at start (the data layer's cache of tbl_BusinessRule).
    ''' </summary>
    Public NotInheritable Class RulesManager(Of T)

        Private Sub New()
        End Sub

        Public Shared Sub ProcessRuleSet(pEntity As T)
            Dim ruleSet = FindRuleSet()
            If ruleSet Is Nothing Then Return
            Dim validation As New RuleValidation(GetType(T), Nothing)
            If Not ruleSet.Validate(validation) Then
                Throw New Torritix.Common.TorriTixValidationException(String.Join(Environment.NewLine, validation.Errors.Cast(Of System.Workflow.ComponentModel.Compiler.ValidationError)().Select(Function(e) e.ErrorText)))
            End If
            ruleSet.Execute(New RuleExecution(validation, pEntity))
        End Sub

        Private Shared Function FindRuleSet() As RuleSet
            Dim provider = RuleSets.RuleSetProvider
            If provider Is Nothing Then Return Nothing
            Dim all = provider()
            If all Is Nothing Then Return Nothing
            Dim typeName = GetType(T).Name
            Dim own = all.FirstOrDefault(Function(r) r IsNot Nothing AndAlso r.Name = Torritix.Security.User.ClinicID.ToString() & "|" & typeName)
            Return If(own, all.FirstOrDefault(Function(r) r IsNot Nothing AndAlso r.Name = "-1|" & typeName))
        End Function

    End Class

    Public NotInheritable Class RuleSets
        Private Sub New()
        End Sub
        ''' <summary>Gives all rule sets; set by the program at start.</summary>
        Public Shared Property RuleSetProvider As Func(Of IEnumerable(Of RuleSet))
    End Class

End Namespace
