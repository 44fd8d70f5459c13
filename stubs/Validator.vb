' Stand-in for an outside form validator: for each control it checks, in this order, that the
' text is not empty (Required), that it matches a regular expression (an empty one matches
' anything) and that it equals another control's text (Compare); a failed check puts its
' message beside the control with an ErrorProvider.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace Itboy.Components
    <Flags>
    Friend Enum ValidationType
        None = 0
        Required = 1
        RegularExpression = 2
        Compare = 4
    End Enum

    Friend Enum ValidationCompareOperator
        Equal = 1
    End Enum

    Friend Class Validator
        Inherits Component

        Private Class Rule
            Public Type As ValidationType
            Public Pattern As String = ""
            Public RequiredMessage, PatternMessage, CompareMessage As String
            Public Compared As Control
        End Class

        Private ReadOnly _rules As New Dictionary(Of Control, Rule)
        Private ReadOnly _errors As New ErrorProvider

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Private Function RuleOf(ByVal target As Control) As Rule
            If Not _rules.ContainsKey(target) Then _rules(target) = New Rule
            Return _rules(target)
        End Function

        Public Sub SetType(ByVal target As Control, ByVal type As ValidationType)
            RuleOf(target).Type = type
        End Sub
        Public Sub SetRequiredMessage(ByVal target As Control, ByVal message As String)
            RuleOf(target).RequiredMessage = message
        End Sub
        Public Sub SetRegularExpression(ByVal target As Control, ByVal pattern As String)
            RuleOf(target).Pattern = pattern
        End Sub
        Public Sub SetRegularExpressionMessage(ByVal target As Control, ByVal message As String)
            RuleOf(target).PatternMessage = message
        End Sub
        Public Sub SetComparedControl(ByVal target As Control, ByVal compared As Control)
            RuleOf(target).Compared = compared
        End Sub
        Public Sub SetCompareMessage(ByVal target As Control, ByVal message As String)
            RuleOf(target).CompareMessage = message
        End Sub
        Public Sub SetCompareOperator(ByVal target As Control, ByVal compareOperator As ValidationCompareOperator)
        End Sub

        ''' <summary>The message of the control's failed check, or "" when it passed.</summary>
        Public Function GetError(ByVal target As Control) As String
            Return _errors.GetError(target)
        End Function

        ''' <summary>Checks every control; True when all pass.</summary>
        Public Function Validate() As Boolean
            Dim valid As Boolean = True
            For Each pair In _rules
                Dim text As String = pair.Key.Text, rule As Rule = pair.Value, message As String = ""
                If rule.Type.HasFlag(ValidationType.Required) AndAlso text.Trim() = "" Then
                    message = rule.RequiredMessage
                ElseIf rule.Type.HasFlag(ValidationType.RegularExpression) AndAlso text <> "" AndAlso Not Regex.IsMatch(text, rule.Pattern) Then
                    message = rule.PatternMessage
                ElseIf rule.Type.HasFlag(ValidationType.Compare) AndAlso rule.Compared IsNot Nothing AndAlso text <> rule.Compared.Text Then
                    message = rule.CompareMessage
                End If
                _errors.SetError(pair.Key, message)
                If message <> "" Then valid = False
            Next
            Return valid
        End Function
    End Class
End Namespace
