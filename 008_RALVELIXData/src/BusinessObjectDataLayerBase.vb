' Builds parameterized SELECT text from a set of DataFilter objects and fills in the matching
' command parameters, for data layers that turn records into business objects of type T.
' GenerateFindCommandString appends a WHERE clause to the subclass's SelectCommand, using
' BuildFilterString and BuildBetweenFilterString for each filter. PopulateQueryParameters must
' then be given the same filters in the same order, because parameter names and positional
' placeholders both depend on a per-filter counter. With SqlConnection, named parameters such as
' @Name0 are used; other connection types get "?" placeholders, and the finished text is passed
' through ReplaceSqlServerVariables.
Imports System.Text.RegularExpressions

<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public MustInherit Class BusinessObjectDataLayerBase(Of T As IBusinessObject)
    Inherits SqlDataLayerBase
#Region "Constant Fields"
    ''' <summary>
    ''' Splits a dotted property path such as "Customer.Name" into its segments.
    ''' </summary>
    Private Const PropertyNameSplitPattern As String = "\."
    ''' <summary>
    ''' Brackets and periods; periods are already replaced by underscores before this pattern runs.
    ''' </summary>
    Private Const RemoveSpecialSyntax As String = "[\[\]\.]"
    ''' <summary>
    ''' Anchored at the start of the text, so only a leading SELECT keyword gets the TOP clause.
    ''' </summary>
    Private Const SelectCommandPattern As String = "^SELECT\s"
    ''' <summary>
    ''' $&amp; puts the matched "SELECT " back first, so a limit of 10 turns "SELECT Name FROM T"
    ''' into "SELECT  TOP 10 Name FROM T".
    ''' </summary>
    Private Const SelectTopReplacementPattern As String = "$& TOP {0}"
    Private Const SqlPeriodPattern As String = "\."
#End Region
#Region "Fields"
    ''' <summary>
    ''' The patterns are constant, so each Regex is built once and shared by every instance.
    ''' </summary>
    Private Shared ReadOnly propertyNameSplitter As New Regex(PropertyNameSplitPattern, RegexOptions.Singleline)
    Private Shared ReadOnly resultLimiterReplacer As New Regex(SelectCommandPattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly sqlPeriodReplacer As New Regex(SqlPeriodPattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly sqlSyntaxReplacer As New Regex(RemoveSpecialSyntax, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
#End Region
#Region "Constructors"
    Protected Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
        MyBase.New(connection, disposeOfConnection)
    End Sub
#End Region
#Region "Methods"
#Region " Protected "
    Protected Function BuildBetweenFilterString(ByVal dataColumn As String, ByVal count As Integer) As String
        Dim outputBuilder As New System.Text.StringBuilder()
        outputBuilder.Append(dataColumn)
        outputBuilder.Append(" BETWEEN ")
        If Me.ConnectionType = ConnectionType.SqlConnection Then
            Dim invalidChar As String = Me.ReplaceInvalidCharacters(dataColumn)
            outputBuilder.Append("@"c)
            outputBuilder.Append(invalidChar)
            outputBuilder.Append("StartDate")
            outputBuilder.Append(count)
            outputBuilder.Append(" AND @")
            outputBuilder.Append(invalidChar)
            outputBuilder.Append("EndDate")
            outputBuilder.Append(count)
        Else
            ' Positional placeholders rely on the lower value being added before the upper one.
            outputBuilder.Append("? AND ?")
        End If
        Return outputBuilder.ToString
    End Function
    ''' <summary>
    ''' Contains, StartsWith and EndsWith all become LIKE; the % wildcards are added to the value in
    ''' PopulateQueryParameters, not here. An operator not listed leaves the comparison empty.
    ''' </summary>
    Protected Function BuildFilterString(ByVal [operator] As OperatorType, ByVal dataColumn As String, ByVal count As Integer) As String
        Dim outputBuilder As New System.Text.StringBuilder()
        outputBuilder.Append(dataColumn)
        outputBuilder.Append(" "c)
        Dim compare As String = String.Empty
        Select Case [operator]
            Case [OperatorType].Contains
                compare = "LIKE"
            Case [OperatorType].Equal
                compare = "="
            Case [OperatorType].GreaterThan
                compare = ">"
            Case [OperatorType].GreaterThanOrEqualTo
                compare = ">="
            Case [OperatorType].LessThan
                compare = "<"
            Case [OperatorType].LessThanOrEqualTo
                compare = "<="
            Case [OperatorType].NotEqual
                compare = "<>"
            Case [OperatorType].StartsWith
                compare = "LIKE"
            Case [OperatorType].EndsWith
                compare = "LIKE"
        End Select
        outputBuilder.Append(compare)
        outputBuilder.Append(" "c)
        ' For example, Equal on "Name" with count 0 gives "Name = @Name0".
        If Me.ConnectionType = ConnectionType.SqlConnection Then
            outputBuilder.Append("@"c)
            outputBuilder.Append(Me.ReplaceInvalidCharacters(dataColumn))
            outputBuilder.Append(count)
        Else
            outputBuilder.Append("?"c)
        End If
        Return outputBuilder.ToString()
    End Function
    ''' <summary>
    ''' Converts a filter value into something a command parameter can carry: Nothing becomes
    ''' DBNull, dates are clamped into SqlDateTime's range, and State values become their string
    ''' form.
    ''' </summary>
    Protected Overridable Function DetermineSqlValue(ByVal input As Object) As Object
        If IsReference(input) AndAlso input Is Nothing Then
            Return System.DBNull.Value
        End If
        If TypeOf input Is Date Then
            Dim dateTime As Date = CDate(input)
            If dateTime < System.Data.SqlTypes.SqlDateTime.MinValue.Value Then
                Return System.Data.SqlTypes.SqlDateTime.MinValue.Value
            ElseIf dateTime > System.Data.SqlTypes.SqlDateTime.MaxValue.Value Then
                Return System.Data.SqlTypes.SqlDateTime.MaxValue.Value
            End If
        End If
        If TypeOf input Is State Then
            Return input.ToString
        End If

        Return input
    End Function
    <CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1720:AvoidTypeNamesInParameters", MessageId:="1#", Justification:="Design choice, and now needed for backwards compatability.")> _
    Protected Function ExtractValueFromProperty(ByVal propertyName As String, ByVal objectToQuery As Object) As Object
        Dim propertyChain As String() = propertyNameSplitter.Split(propertyName)
        Dim currentValue As Object = objectToQuery
        For Each propertyDepth As String In propertyChain
            ' The empty Type array selects only a non-indexed property.
            Dim toQuery As Reflection.PropertyInfo = currentValue.GetType.GetProperty(propertyDepth, New Type() {})
            If toQuery Is Nothing Then
                Throw New InvalidOperationException
            ElseIf toQuery.CanRead = False Then
                Throw New InvalidOperationException
            End If
            currentValue = toQuery.GetValue(currentValue, Nothing)
        Next
        Return currentValue
    End Function
    Protected Function GenerateFindCommandString(ByVal filters As IEnumerable(Of DataFilter)) As String
        Return GenerateFindCommandString(filters, 0)
    End Function
    ''' <summary>
    ''' Stored procedures get SelectCommand unchanged and the filters are not written into the text.
    ''' </summary>
    Protected Function GenerateFindCommandString(ByVal filters As IEnumerable(Of DataFilter), ByVal resultLimit As Integer) As String
        If Me.CommandType = CommandType.StoredProcedure Then
            Return Me.SelectCommand()
        End If
        Dim count As Integer
        Dim query As New System.Text.StringBuilder()
        Dim dataProperty As String
        Dim commandText As String = Me.SelectCommand
        ' A limit of zero or less means no TOP clause.
        If resultLimit > 0 Then
            Dim replacement As String = String.Format(My.Application.Culture, SelectTopReplacementPattern, resultLimit)
            commandText = resultLimiterReplacer.Replace(commandText, replacement)
        End If
        query.Append(commandText)
        Dim filterLoop As DataFilter
        For Each filterLoop In filters
            ' The first filter opens the WHERE clause; later ones are joined with their JoinType
            ' enum name in upper case.
            If count = 0 Then
                query.Append(" WHERE ")
            Else
                query.Append(" "c)
                query.Append(filterLoop.JoinType.ToString("G").ToUpper(My.Application.Culture))
                query.Append(" "c)
            End If
            ' NOT is written before the recorded filterStart, so the parenthesized null case below
            ' becomes NOT (Name = @Name0 OR Name IS NULL).
            If filterLoop.Negate Then
                query.Append("NOT ")
            End If
            dataProperty = filterLoop.DataMapping.DataPropertyName
            Select Case filterLoop.DataMapping.FilterType
                Case FilterType.Boolean
                    query.Append(Me.BuildFilterString(OperatorType.Equal, dataProperty, count))
                ' Date filters always use BETWEEN, whatever operator the filter holds.
                Case FilterType.Date
                    query.Append(Me.BuildBetweenFilterString(dataProperty, count))
                Case FilterType.String, FilterType.Group, FilterType.Numeric
                    Select Case filterLoop.Operator
                        Case [OperatorType].Between
                            query.Append(Me.BuildBetweenFilterString(dataProperty, count))
                        Case Else
                            Dim filterStart As Integer = query.Length
                            query.Append(Me.BuildFilterString(filterLoop.Operator, dataProperty, count))
                            ' A null UpperValue is sent as DBNull, and "= NULL" never matches in
                            ' SQL, so IS NULL is added to match null columns: "(Name = @Name0 OR
                            ' Name IS NULL)".
                            If filterLoop.DataMapping.FilterType = FilterType.String AndAlso _
                            filterLoop.Operator = OperatorType.Equal AndAlso _
                            filterLoop.UpperValue Is Nothing Then
                                query.Insert(filterStart, "("c)
                                query.AppendFormat(" OR {0} IS NULL)", dataProperty)
                            End If
                    End Select
            End Select
            ' The counter keeps parameter names unique when a column is filtered twice and must
            ' advance exactly as in PopulateQueryParameters.
            count += 1
        Next
        ' The text is passed through ReplaceSqlServerVariables for connections other than
        ' SqlConnection.
        If Me.ConnectionType <> ConnectionType.SqlConnection Then
            Return Me.ReplaceSqlServerVariables(query.ToString())
        End If
        Return query.ToString()
    End Function
    ''' <summary>
    ''' Adds one parameter per filter, or two for date and Between filters, named exactly as
    ''' GenerateFindCommandString wrote them. It must see the same filters in the same order. A null
    ''' filter set adds nothing.
    ''' </summary>
    Protected Sub PopulateQueryParameters(ByVal command As System.Data.IDbCommand, ByVal filters As IEnumerable(Of DataFilter))
        If filters Is Nothing Then
            Return
        End If
        Dim count As Integer
        Dim dataParameter As Object
        Dim parameterName As String = String.Empty
        Dim propertyName As String
        Dim filter As DataFilter

        For Each filter In filters
            propertyName = Me.ReplaceInvalidCharacters(filter.DataMapping.DataPropertyName)
            ' UpperValue is the single compared value for non-range filters.
            dataParameter = Me.DetermineSqlValue(filter.UpperValue)
            If filter.DataMapping.FilterType = FilterType.Boolean Then
                parameterName = "@"c & propertyName & count
                Me.AddParameter(command, dataParameter, parameterName)
            ElseIf filter.DataMapping.FilterType = FilterType.Date Then
                parameterName = "@"c & propertyName & "StartDate" & count
                Me.AddParameter(command, filter.LowerValue, parameterName)
                parameterName = "@"c & propertyName & "EndDate" & count
                Me.AddParameter(command, filter.UpperValue, parameterName)
            ElseIf filter.Operator = [OperatorType].Between Then
                parameterName = "@"c & propertyName & "StartDate" & count
                Me.AddParameter(command, filter.LowerValue, parameterName)
                parameterName = "@"c & propertyName & "EndDate" & count
                Me.AddParameter(command, filter.UpperValue, parameterName)
            ElseIf filter.Operator = [OperatorType].Contains Then
                parameterName = "@"c & propertyName & count
                ' The value "abc" becomes "%abc%" for Contains; EndsWith and StartsWith below add
                ' the wildcard on one side only.
                Me.AddParameter(command, String.Concat("%"c, dataParameter, "%"c), parameterName)
            ElseIf filter.Operator = [OperatorType].EndsWith Then
                parameterName = "@"c & propertyName & count
                Me.AddParameter(command, String.Concat("%"c, dataParameter), parameterName)
            ElseIf filter.Operator = [OperatorType].StartsWith Then
                parameterName = "@"c & propertyName & count
                Me.AddParameter(command, String.Concat(dataParameter, "%"c), parameterName)
            Else
                parameterName = "@"c & propertyName & count
                Me.AddParameter(command, dataParameter, parameterName)
            End If
            count += 1
        Next
    End Sub
    ''' <summary>
    ''' Turns a column reference into a parameter-name fragment: "[dbo].[Name]" becomes "dbo_Name".
    ''' </summary>
    Protected Function ReplaceInvalidCharacters(ByVal input As String) As String
        'We need to reguar expression the following invalid SQL characters replace them with '_' and '' respectfully.
        input = sqlPeriodReplacer.Replace(input, "_")
        Return sqlSyntaxReplacer.Replace(input, String.Empty)
    End Function
#End Region
#Region " MustOverride "
    ''' <summary>
    ''' Subclasses build one T from the current data record.
    ''' </summary>
    Protected MustOverride Function Map(ByVal record As IDataRecord) As T
#End Region
#End Region
#Region "Properties"
    ''' <summary>
    ''' The base query. When it starts with SELECT, a result limit inserts TOP after that keyword;
    ''' for stored procedures it is returned as is.
    ''' </summary>
    Protected MustOverride ReadOnly Property SelectCommand() As String
#End Region
End Class
