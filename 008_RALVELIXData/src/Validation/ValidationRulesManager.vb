' Keeps, for one object type, a map from property name to that property's RulesList, creating
' entries on demand. AddRule files each rule under args.PropertyName after wrapping the handler in
' the matching RuleMethod class. AddDependantProperty records names tied to another property. The
' dictionary itself is created on first access through RulesDictionary.
Namespace Validation

Friend Class ValidationRulesManager

#Region " Private Fields "

    Private m_RulesList As Dictionary(Of String, RulesList)

#End Region

#Region " Methods "

    Public Sub AddDependantProperty(ByVal propertyName As String, _
        ByVal dependantPropertyName As String)

        ' Creates the property's entry and its dependency list if either is missing, so Add never
        ' meets Nothing; duplicate names are not filtered.
        Dim depends As List(Of String) = _
            GetRulesForProperty(propertyName, True). _
            GetDependancyList(True)

        depends.Add(dependantPropertyName)

    End Sub

    Public Sub AddRule(ByVal handler As RuleHandler, _
        ByVal args As RuleArgs, _
        ByVal priority As Integer)

        Dim list As List(Of IRuleMethod) = _
           GetRulesForProperty(args.PropertyName, True). _
           GetList(False)
        list.Add(New RuleMethod(handler, args, priority))

    End Sub

    Public Sub AddRule(Of T, R As RuleArgs)( _
        ByVal handler As RuleHandler(Of T, R), ByVal args As R, _
        ByVal priority As Integer)

        Dim list As List(Of IRuleMethod) = _
            GetRulesForProperty(args.PropertyName, True). _
            GetList(False)
        list.Add(New RuleMethod(Of T, R)(handler, args, priority))

    End Sub

    Friend Function GetRulesForProperty( _
        ByVal propertyName As String, _
        ByVal createList As Boolean) As RulesList

        Dim result As RulesList = Nothing
        If Me.RulesDictionary.ContainsKey(propertyName) Then
            result = Me.RulesDictionary.Item(propertyName)
        End If
        ' With createList False, an unknown property returns Nothing, so such callers must check
        ' the result.
        If createList AndAlso result Is Nothing Then
            result = New RulesList
            Me.RulesDictionary.Add(propertyName, result)
        End If

        Return result

    End Function

#End Region

#Region " Properties "

    Friend ReadOnly Property RulesDictionary() As Dictionary(Of String, RulesList)
        Get
            If m_RulesList Is Nothing Then
                m_RulesList = New Dictionary(Of String, RulesList)
            End If

            Return m_RulesList
        End Get
    End Property

#End Region

End Class

End Namespace
