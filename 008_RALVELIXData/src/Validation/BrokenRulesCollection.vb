Imports System.Collections.ObjectModel

Namespace Validation

''' <summary>
''' The rules an object currently breaks, at most one entry per rule name.
''' </summary>
<Serializable(), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class BrokenRulesCollection
    Inherits ReadOnlyCollection(Of BrokenRule)

    Private ReadOnly m_List As List(Of BrokenRule)

    Friend Sub New()
        Me.New(New List(Of BrokenRule))
    End Sub

    Private Sub New(ByVal list As List(Of BrokenRule))
        MyBase.New(list)
        m_List = list
    End Sub

    Friend Sub Add(ByVal rule As IRuleMethod)
        Me.Remove(rule)
        m_List.Add(New BrokenRule(rule))
    End Sub

    Friend Sub Remove(ByVal rule As IRuleMethod)
        For index As Integer = m_List.Count - 1 To 0 Step -1
            If m_List(index).RuleName = rule.RuleName Then m_List.RemoveAt(index)
        Next
    End Sub

    Public ReadOnly Property ErrorCount() As Integer
        Get
            Return m_List.Where(Function(rule) rule.Severity = RuleSeverity.Error).Count()
        End Get
    End Property

    ''' <summary>
    ''' The first broken rule of the property, or Nothing.
    ''' </summary>
    Public Function GetFirstBrokenRule(ByVal propertyName As String) As BrokenRule
        Return m_List.FirstOrDefault(Function(rule) rule.Property = propertyName)
    End Function

    ''' <summary>
    ''' The descriptions of the broken rules of one severity, one a line.
    ''' </summary>
    Public Overloads Function ToString(ByVal severity As RuleSeverity) As String
        Return String.Join(Environment.NewLine, m_List.Where(Function(rule) rule.Severity = severity).Select(Function(rule) rule.Description).ToArray())
    End Function

    Public Overrides Function ToString() As String
        Return String.Join(Environment.NewLine, m_List.Select(Function(rule) rule.Description).ToArray())
    End Function

End Class

End Namespace
