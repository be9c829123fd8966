Imports System.Collections.ObjectModel
Imports System.Text

Namespace UAU.DAL
    ''' <summary>
    ''' Builds the SELECT (or DELETE) of an entity from what its Where, Aggregate and Joins clauses
    ''' and the Add… calls gathered, and loads the rows into the entity. Values compared through a
    ''' WhereParameter travel as command parameters; with UseParameter = False the value is SQL text
    ''' written by the caller and goes into the statement as it is.
    ''' </summary>
    Public MustInherit Class DynamicQuery

        ''' <summary>
        ''' The joins of a query, kept in the order added and found by their alias.
        ''' </summary>
        Public Class ListJoinsParameter
            Inherits KeyedCollection(Of String, JoinParameter)

            Public Sub New()
                MyBase.New(StringComparer.OrdinalIgnoreCase)
            End Sub

            Protected Overrides Function GetKeyForItem(ByVal item As JoinParameter) As String
                Return item.JoinedAlias
            End Function

            Public Overloads Function Add(ByVal JoinedTable As String, Optional ByVal JoinType As JoinParameter.enumJoinType = JoinParameter.enumJoinType.InnerJoin) As JoinParameter
                Return Add(JoinedTable, "", JoinType, False)
            End Function

            ''' <summary>JoinType given by its number in enumJoinType.</summary>
            Public Overloads Function Add(ByVal JoinedTable As String, ByVal JoinType As Integer) As JoinParameter
                Return Add(JoinedTable, CType(JoinType, JoinParameter.enumJoinType))
            End Function

            ''' <summary>Joins the table of JoinedEntity (its QuerySource), found afterwards by that name.</summary>
            Public Overloads Function Add(ByVal JoinedEntity As BusinessEntity, Optional ByVal JoinType As JoinParameter.enumJoinType = JoinParameter.enumJoinType.InnerJoin) As JoinParameter
                Return Add(JoinedEntity.QuerySource, JoinType)
            End Function

            ''' <summary>
            ''' With IsExpression, JoinedTable is a SELECT (or a table function call) joined as a
            ''' derived table under JoinedAlias.
            ''' </summary>
            Public Overloads Function Add(ByVal JoinedTable As String, ByVal JoinedAlias As String, Optional ByVal JoinType As JoinParameter.enumJoinType = JoinParameter.enumJoinType.InnerJoin, Optional ByVal IsExpression As Boolean = False) As JoinParameter
                Dim join As New JoinParameter(JoinedTable, JoinType, JoinedAlias)
                join.IsExpression = IsExpression
                If Me.Contains(join.JoinedAlias) Then
                    Return Me.Item(join.JoinedAlias)
                End If
                MyBase.Add(join)
                Return join
            End Function

            ''' <summary>The join added under JoinedAlias; the same as Item(JoinedAlias).</summary>
            Public Function This(ByVal JoinedAlias As String) As JoinParameter
                Return Me.Item(JoinedAlias)
            End Function

            Public Function [Get](ByVal JoinedAlias As String) As JoinParameter
                Return Me.Item(JoinedAlias)
            End Function

            Public Function Join(ByVal JoinedAlias As String) As JoinParameter
                Return Me.Item(JoinedAlias)
            End Function

            Public Function Where(ByVal JoinedAlias As String) As JoinParameter
                Return Me.Item(JoinedAlias)
            End Function
        End Class

        Private Const OpenMark As String = "("
        Private Const CloseMark As String = ")"

        Protected _entity As BusinessEntity
        Private _whereItems As New List(Of Object)
        Private _aggregates As New List(Of AggregateParameter)
        ''' <summary>Column and alias; an expression is kept whole as the value, with no key.</summary>
        Private _resultColumns As New List(Of KeyValuePair(Of String, String))
        Private _expressions As Integer
        Private _groupBy As New List(Of String)
        Private _orderBy As New List(Of String)
        Private _joins As ListJoinsParameter
        Private _distinct As Boolean = False
        Private _top As Integer = -1
        Private _lastParameters As New List(Of UAUADODB.Parameter)
        ''' <summary>The columns of the entity's table, read once when a join first needs them.</summary>
        Private _tableColumns As HashSet(Of String)

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

#Region "Gathering"

        Public Sub AddWhereParemeter(ByVal querySource As String, ByVal wItem As WhereParameter)
            If String.IsNullOrEmpty(wItem.TableAlias) Then
                wItem.TableAlias = querySource
            End If
            _whereItems.Add(wItem)
        End Sub

        Public Sub AddWhereParemeter(ByVal wItem As WhereParameter)
            AddWhereParemeter(_entity.QuerySource, wItem)
        End Sub

        ''' <summary>Adds "column operand value" on the entity's table, joined to the conditions before it by conj.</summary>
        Public Sub AddWhereParemeter(ByVal conj As WhereParameter.Conj, ByVal column As String, ByVal type As SqlDbType, ByVal operand As WhereParameter.Operand, ByVal value As Object)
            Dim wItem As New WhereParameter(column, UAUADODBUtil.CriaADODBAParameter("@" & column, type, 0), operand)
            wItem.Conjuction = conj
            wItem.Value = value
            AddWhereParemeter(wItem)
        End Sub

        ''' <summary>
        ''' Adds "column operand expression": column is of the table tableAlias (the entity's table
        ''' when ""), and expression is SQL text (a column, or the rest of a condition column
        ''' begins) that goes into the statement as written.
        ''' </summary>
        Public Sub AddWhereParemeter(ByVal conj As WhereParameter.Conj, ByVal column As String, ByVal type As SqlDbType, ByVal operand As WhereParameter.Operand, ByVal tableAlias As String, ByVal expression As String)
            Dim wItem As New WhereParameter(column, UAUADODBUtil.CriaADODBAParameter("@" & column, type, 0), operand)
            wItem.Conjuction = conj
            wItem.UseParameter = False
            wItem.Value = expression
            AddWhereParemeter(If(String.IsNullOrEmpty(tableAlias), _entity.QuerySource, tableAlias), wItem)
        End Sub

        Public Sub AddConjunction(ByVal conjuction As WhereParameter.Conj)
            _whereItems.Add(conjuction)
        End Sub

        Public Sub OpenParenthesis()
            _whereItems.Add(OpenMark)
        End Sub

        Public Sub CloseParenthesis()
            _whereItems.Add(CloseMark)
        End Sub

        Public Sub FlushWhereParameters()
            _whereItems.Clear()
        End Sub

        Public Sub AddAggregateParameter(ByVal aggregate As AggregateParameter)
            _aggregates.Add(aggregate)
        End Sub

        Public Sub FlushAggregateParameters()
            _aggregates.Clear()
        End Sub

        ''' <summary>
        ''' A column of the table, or any expression; with an alias it comes back under that name.
        ''' </summary>
        Public Sub AddResultColumn(ByVal columnName As String, Optional ByVal [alias] As String = "")
            _resultColumns.Add(New KeyValuePair(Of String, String)(columnName, [alias]))
        End Sub

        ''' <summary>Column of the table (or join alias) tableName; with an alias it comes back under that name.</summary>
        Public Sub AddResultColumn(ByVal columnName As String, ByVal [alias] As String, ByVal tableName As String)
            Dim column As String = If(String.IsNullOrEmpty(tableName), QualifyColumn(columnName, ""), "[" & tableName & "].[" & columnName & "]")
            _resultColumns.Add(New KeyValuePair(Of String, String)(Nothing, If(String.IsNullOrEmpty([alias]), column, column & " AS [" & [alias] & "]")))
        End Sub

        Public Sub AddResultExpression(ByVal expression As String, Optional ByVal [alias] As String = "")
            _expressions += 1
            _resultColumns.Add(New KeyValuePair(Of String, String)(Nothing, If(String.IsNullOrEmpty([alias]), expression, expression & " AS [" & [alias] & "]")))
        End Sub

        Public Sub RemoveAllResultColumn()
            _resultColumns.Clear()
            _expressions = 0
        End Sub

        Public Sub AddGroupBy(ByVal columnName As String)
            _groupBy.Add(columnName)
        End Sub

        ''' <summary>Groups by the column of the table (or join alias) tableName.</summary>
        Public Sub AddGroupBy(ByVal columnName As String, ByVal tableName As String)
            _groupBy.Add("[" & tableName & "].[" & columnName & "]")
        End Sub

        Public Sub AddOrderBy(ByVal columnName As String, Optional ByVal direction As WhereParameter.Dir = WhereParameter.Dir.ASC)
            _orderBy.Add(columnName & If(direction = WhereParameter.Dir.DESC, " DESC", " ASC"))
        End Sub

        Public Property Distinct() As Boolean
            Get
                Return _distinct
            End Get
            Set(ByVal value As Boolean)
                _distinct = value
            End Set
        End Property

        ''' <summary>
        ''' Number of rows the SELECT returns (TOP); a negative value returns them all.
        ''' </summary>
        Public Property Top() As Integer
            Get
                Return _top
            End Get
            Set(ByVal value As Integer)
                _top = value
            End Set
        End Property

        Public ReadOnly Property Joins() As ListJoinsParameter
            Get
                If _joins Is Nothing Then
                    _joins = New ListJoinsParameter()
                End If
                Return _joins
            End Get
        End Property

        Public Sub SetJoins(ByVal joins As ListJoinsParameter)
            _joins = joins
        End Sub

        ''' <summary>
        ''' The parameters of the text last built by GenerateSQL, Load or DeleteFromQuery, in the
        ''' order of their names in it.
        ''' </summary>
        Public ReadOnly Property QueryParameters() As List(Of UAUADODB.Parameter)
            Get
                Return _lastParameters
            End Get
        End Property

#End Region

#Region "Running"

        ''' <summary>
        ''' Loads into the entity the rows the query selects; the filters are joined by
        ''' conjuction ("AND" or "OR") unless a filter names its own.
        ''' </summary>
        Public Overridable Function Load(Optional ByVal conjuction As String = "AND") As Boolean
            Return _entity.LoadFromCommand(BuildCommand(GenerateSQL(conjuction)))
        End Function

        Public Overridable Function Load(ByVal conjuction As WhereParameter.Conj) As Boolean
            Return Load(ConjText(conjuction, "AND"))
        End Function

        ''' <summary>
        ''' Loads the rows whose column, the one param is named for, equals value (with the
        ''' filters gathered before).
        ''' </summary>
        Public Overridable Function Load(ByVal param As UAUADODB.Parameter, ByVal value As Object) As Boolean
            Dim wItem As New WhereParameter(param.Name.TrimStart("@"c), param)
            wItem.Value = value
            AddWhereParemeter(wItem)
            Return Load()
        End Function

        ''' <summary>
        ''' Deletes from the table the rows the filters select.
        ''' </summary>
        Public Overridable Function DeleteFromQuery(Optional ByVal conjuction As String = "AND") As Integer
            Dim params As New List(Of UAUADODB.Parameter)
            Dim sql As New StringBuilder
            Dim joins As String = JoinsText(params)
            If joins.Length > 0 Then
                sql.Append("DELETE ").Append(TableRef()).Append(" FROM ").Append(FromText()).Append(joins)
            Else
                sql.Append("DELETE FROM ").Append(FromText())
            End If
            Dim where As String = WhereText(conjuction, params)
            If where.Length > 0 Then
                sql.Append(" WHERE ").Append(where)
            End If
            _lastParameters = params
            Return _entity.ExecuteCommand(BuildCommand(sql.ToString()))
        End Function

        Public Overridable Function DeleteFromQuery(ByVal conjuction As WhereParameter.Conj) As Integer
            Return DeleteFromQuery(ConjText(conjuction, "AND"))
        End Function

        ''' <summary>
        ''' The SELECT text; its values are named parameters, listed afterwards in QueryParameters.
        ''' </summary>
        Public Overridable Function GenerateSQL(ByVal conjuction As WhereParameter.Conj) As String
            Return GenerateSQL(ConjText(conjuction, "AND"))
        End Function

        Public Overridable Function GenerateSQL(Optional ByVal conjuction As String = "AND") As String
            Dim params As New List(Of UAUADODB.Parameter)
            Dim sql As New StringBuilder("SELECT ")
            If _distinct Then sql.Append("DISTINCT ")
            If _top >= 0 Then sql.Append("TOP ").Append(_top).Append(" ")

            Dim columns As New List(Of String)
            For Each col As KeyValuePair(Of String, String) In _resultColumns
                If col.Key Is Nothing Then
                    columns.Add(col.Value)
                ElseIf String.IsNullOrEmpty(col.Value) Then
                    columns.Add(QualifyColumn(col.Key, ""))
                Else
                    columns.Add(QualifyColumn(col.Key, "") & " AS [" & col.Value & "]")
                End If
            Next
            For Each agg As AggregateParameter In _aggregates
                If agg.IsDirty Then
                    columns.Add(AggregateText(agg))
                End If
            Next
            ' Expressions alone (a joined description, a computed value) come after the table's own columns, grouped or not
            ' (a grouping then names every column of the table); a query that names its columns (a column, a "*" of its own,
            ' DISTINCT or an aggregate) gets only those; another table's "*" (Patrimonio.* beside the fill-ups) is an expression alone.
            Dim ownColumns As Boolean = _distinct OrElse columns.Count > _resultColumns.Count OrElse _resultColumns.Count > _expressions OrElse
                _resultColumns.Exists(Function(c) RegularExpressions.Regex.IsMatch(c.Value, "(^|,)\s*(\[?" & RegularExpressions.Regex.Escape(_entity.QuerySource) & "\]?\.)?\*\s*(,|$)", RegularExpressions.RegexOptions.IgnoreCase) OrElse
                    RegularExpressions.Regex.IsMatch(c.Value, "^\s*DISTINCT\b|\b(SUM|COUNT|MAX|MIN|AVG)\s*\(", RegularExpressions.RegexOptions.IgnoreCase))
            If columns.Count = 0 OrElse Not ownColumns Then
                columns.Insert(0, If(HasJoins, TableRef() & ".*", "*"))
            End If
            If HasJoins Then
                For Each join As JoinParameter In _joins
                    If join.ResultColumn.Length > 0 Then columns.Add(join.ResultColumn)
                Next
            End If
            sql.Append(String.Join(", ", columns))
            sql.Append(" FROM ").Append(FromText())
            sql.Append(JoinsText(params))

            Dim where As String = WhereText(conjuction, params)
            If where.Length > 0 Then sql.Append(" WHERE ").Append(where)

            If _groupBy.Count > 0 Then
                sql.Append(" GROUP BY ").Append(String.Join(", ", _groupBy.Select(Function(c) QualifyColumn(c, ""))))
            End If
            If _orderBy.Count > 0 Then
                sql.Append(" ORDER BY ").Append(String.Join(", ", _orderBy))
            End If
            _lastParameters = params
            Return sql.ToString()
        End Function

        Private Function BuildCommand(ByVal sql As String) As UAUADODB.Command
            Dim cmd As New UAUADODB.Command
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            cmd.CommandText = sql
            For Each p As UAUADODB.Parameter In _lastParameters
                cmd.Parameters.Append(p)
            Next
            Return cmd
        End Function

#End Region

#Region "SQL pieces"

        Private ReadOnly Property HasJoins() As Boolean
            Get
                Return _joins IsNot Nothing AndAlso _joins.Count > 0
            End Get
        End Property

        Private Shared Function IsPlainName(ByVal name As String) As Boolean
            If String.IsNullOrEmpty(name) Then Return False
            For Each c As Char In name
                If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "@"c) Then Return False
            Next
            Return True
        End Function

        Private Shared Function IsTextType(ByVal type As UAUADODB.DataTypeEnum) As Boolean
            Select Case type
                Case UAUADODB.DataTypeEnum.adChar, UAUADODB.DataTypeEnum.adVarChar, UAUADODB.DataTypeEnum.adLongVarChar,
                     UAUADODB.DataTypeEnum.adWChar, UAUADODB.DataTypeEnum.adVarWChar, UAUADODB.DataTypeEnum.adLongVarWChar,
                     UAUADODB.DataTypeEnum.adBSTR
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>[Table]: the name the main table goes by in the statement.</summary>
        Protected Overridable Function TableRef() As String
            Return "[" & _entity.QuerySource & "]"
        End Function

        Protected Overridable Function FromText() As String
            Dim source As String = _entity.QuerySource
            If IsPlainName(source) Then Return "[" & source & "]"
            Return source
        End Function

        ''' <summary>
        ''' A bare column name is bracketed, and qualified by its table when the query has joins;
        ''' a name written "Table].[Column" gets its outer brackets; anything else (qualified names,
        ''' expressions, *) is left as written. A column given with
        ''' no table other than the entity's, and not among the columns the entity's update command
        ''' names, is a joined table's: it is left for the server to find.
        ''' </summary>
        Protected Overridable Function QualifyColumn(ByVal column As String, ByVal tableAlias As String) As String
            If column IsNot Nothing AndAlso column.Contains("].[") AndAlso Not column.StartsWith("[") Then Return "[" & column & "]"
            If Not IsPlainName(column) OrElse IsNumeric(column) Then Return column
            If HasJoins Then
                If String.IsNullOrEmpty(tableAlias) Then tableAlias = _entity.QuerySource
                If String.Equals(tableAlias, _entity.QuerySource, StringComparison.OrdinalIgnoreCase) Then
                    If _tableColumns Is Nothing Then _tableColumns = If(_entity.TableColumns(), New HashSet(Of String))
                    If Not _tableColumns.Contains(column) Then Return "[" & column & "]"
                End If
                If IsPlainName(tableAlias) Then Return "[" & tableAlias & "].[" & column & "]"
            End If
            Return "[" & column & "]"
        End Function

        Private Function AggregateText(ByVal agg As AggregateParameter) As String
            Dim func As String
            Select Case agg.Function
                Case AggregateParameter.Func.Avg : func = "AVG"
                Case AggregateParameter.Func.Count : func = "COUNT"
                Case AggregateParameter.Func.Max : func = "MAX"
                Case AggregateParameter.Func.Min : func = "MIN"
                Case AggregateParameter.Func.StdDev : func = "STDEV"
                Case AggregateParameter.Func.Var : func = "VAR"
                Case Else : func = "SUM"
            End Select
            Dim name As String = If(String.IsNullOrEmpty(agg.Alias), agg.Column, agg.Alias)
            Return func & "(" & If(agg.Distinct, "DISTINCT ", "") & QualifyColumn(agg.Column, "") & ") AS [" & name & "]"
        End Function

        Private Shared Function ConjText(ByVal conj As WhereParameter.Conj, ByVal defaultConj As String) As String
            Select Case conj
                Case WhereParameter.Conj.AND_ : Return "AND"
                Case WhereParameter.Conj.OR_ : Return "OR"
                Case Else : Return defaultConj
            End Select
        End Function

        Private Function WhereText(ByVal conjuction As String, ByVal params As List(Of UAUADODB.Parameter)) As String
            Dim sql As New StringBuilder
            Dim defaultConj As String = If(String.IsNullOrEmpty(conjuction), "AND", conjuction.Trim().ToUpper())
            Dim needConj As Boolean = False
            Dim nextConj As String = Nothing
            ' For each open parenthesis: where the text stood before it, and the state to go back
            ' to when nothing was written inside (a group whose conditions were all left out).
            Dim groups As New Stack(Of Tuple(Of Integer, Integer, Boolean, String))
            For Each item As Object In _whereItems
                If TypeOf item Is WhereParameter.Conj Then
                    nextConj = ConjText(CType(item, WhereParameter.Conj), defaultConj)
                ElseIf TypeOf item Is String AndAlso CStr(item) = OpenMark Then
                    Dim start As Integer = sql.Length
                    If needConj Then sql.Append(" ").Append(If(nextConj, defaultConj)).Append(" ")
                    sql.Append("(")
                    groups.Push(Tuple.Create(start, sql.Length, needConj, nextConj))
                    needConj = False
                    nextConj = Nothing
                ElseIf TypeOf item Is String AndAlso CStr(item) = CloseMark Then
                    Dim group As Tuple(Of Integer, Integer, Boolean, String) = If(groups.Count > 0, groups.Pop(), Nothing)
                    If group IsNot Nothing AndAlso sql.Length = group.Item2 Then
                        sql.Length = group.Item1
                        needConj = group.Item3
                        nextConj = group.Item4
                    Else
                        sql.Append(")")
                        needConj = True
                    End If
                Else
                    Dim wp As WhereParameter = CType(item, WhereParameter)
                    If Not wp.IsDirty OrElse wp.Operator = WhereParameter.Operand.NoFilter Then Continue For
                    ' A comparison never given a value (a tear-off given only its operator) is left out, as a join condition is.
                    If wp.UseParameter AndAlso wp.Value Is Nothing AndAlso Array.IndexOf({">", ">=", "<", "<=", "LIKE", "NOT LIKE"}, OperatorText(wp.Operator)) >= 0 Then Continue For
                    If needConj Then
                        Dim conj As String = If(wp.Conjuction = WhereParameter.Conj.UseDefault, If(nextConj, defaultConj), ConjText(wp.Conjuction, defaultConj))
                        sql.Append(" ").Append(conj).Append(" ")
                    End If
                    sql.Append(ConditionText(wp, QualifyColumn(wp.Column, wp.TableAlias), params))
                    needConj = True
                    nextConj = Nothing
                End If
            Next
            Return sql.ToString()
        End Function

        ''' <summary>Each value of a comma-separated list, as ValueText writes it.</summary>
        Private Function ListValueTexts(ByVal wp As WhereParameter, ByVal params As List(Of UAUADODB.Parameter)) As List(Of String)
            Dim names As New List(Of String)
            For Each v As Object In ListValues(wp.Value)
                ' A bit column's list comes as numbers ("0, 1"), which SqlClient takes only as Booleans.
                If wp.Param IsNot Nothing AndAlso wp.Param.Type = UAUADODB.DataTypeEnum.adBoolean AndAlso TypeOf v Is String AndAlso IsNumeric(v) Then v = CDbl(v) <> 0
                names.Add(ValueText(wp, v, params))
            Next
            Return names
        End Function

        ''' <summary>
        ''' One comparison. A value is sent as a parameter named after the filter's parameter, or
        ''' written as it is when UseParameter is False.
        ''' </summary>
        Protected Function ConditionText(ByVal wp As WhereParameter, ByVal column As String, ByVal params As List(Of UAUADODB.Parameter)) As String
            Select Case wp.Operator
                Case WhereParameter.Operand.IsNull
                    Return column & " IS NULL"
                Case WhereParameter.Operand.IsNotNull
                    Return column & " IS NOT NULL"
                Case WhereParameter.Operand.Between
                    ' A lower bound given in Value alone (the upper bound, if any, written by the caller inside it).
                    If wp.BetweenBeginValue Is Nothing AndAlso wp.BetweenEndValue Is Nothing AndAlso wp.Value IsNot Nothing Then Return column & " >= " & ValueText(wp, wp.Value, params)
                    Return column & " BETWEEN " & ValueText(wp, wp.BetweenBeginValue, params) & " AND " & ValueText(wp, wp.BetweenEndValue, params)
                Case WhereParameter.Operand.In_, WhereParameter.Operand.NotIn
                    Dim op As String = If(wp.Operator = WhereParameter.Operand.NotIn, " NOT IN (", " IN (")
                    ' A subquery (the text of another query's GenerateSQL) goes in as it is written.
                    If Not wp.UseParameter OrElse (TypeOf wp.Value Is String AndAlso CStr(wp.Value).TrimStart().StartsWith("SELECT ", StringComparison.OrdinalIgnoreCase)) Then Return column & op & CStr(wp.Value) & ")"
                    Return column & op & String.Join(", ", ListValueTexts(wp, params)) & ")"
                Case WhereParameter.Operand.Any_LIKE
                    Dim patterns As List(Of String) = ListValueTexts(wp, params)
                    If patterns.Count = 0 Then Return "1 = 0"
                    Return "(" & column & " LIKE " & String.Join(" OR " & column & " LIKE ", patterns) & ")"
                Case WhereParameter.Operand.LikeStart
                    If Not wp.UseParameter Then Return column & " LIKE " & CStr(wp.Value) & " + '%'"
                    Return column & " LIKE " & ValueText(wp, CStr(wp.Value) & "%", params)
                Case WhereParameter.Operand.Ilike
                    Return "UPPER(" & column & ") LIKE UPPER(" & ValueText(wp, wp.Value, params) & ")"
                Case WhereParameter.Operand.Contains
                    If wp.Param Is Nothing OrElse IsTextType(wp.Param.Type) Then
                        If Not wp.UseParameter Then Return column & " LIKE '%' + " & CStr(wp.Value) & " + '%'"
                        Return column & " LIKE " & ValueText(wp, "%" & CStr(wp.Value) & "%", params)
                    End If
                    If Not wp.UseParameter Then Return column & " IN (" & CStr(wp.Value) & ")"
                    Dim names As List(Of String) = ListValueTexts(wp, params)
                    If names.Count = 0 Then Return "1 = 0"
                    Return column & " IN (" & String.Join(", ", names) & ")"
                Case WhereParameter.Operand.IsNullOrEqual
                    Return "(" & column & " IS NULL OR " & column & " = " & ValueText(wp, wp.Value, params) & ")"
                Case WhereParameter.Operand.DifferentOrNull
                    Return "(" & column & " IS NULL OR " & column & " <> " & ValueText(wp, wp.Value, params) & ")"
                Case WhereParameter.Operand.Diferente_or_IS_NOT_NULL
                    Return "(" & column & " <> " & ValueText(wp, wp.Value, params) & " OR " & column & " IS NOT NULL)"
                Case WhereParameter.Operand.NullOrEmpty
                    Return "(" & column & " IS NULL OR " & column & " = '')"
                Case WhereParameter.Operand.EqualExpression
                    Return column & " = " & CStr(wp.Value)
            End Select
            If wp.UseParameter AndAlso (wp.Value Is Nothing OrElse TypeOf wp.Value Is DBNull) Then
                If wp.Operator = WhereParameter.Operand.Equal Then Return column & " IS NULL"
                If wp.Operator = WhereParameter.Operand.NotEqual Then Return column & " IS NOT NULL"
            End If
            Return column & " " & OperatorText(wp.Operator) & " " & ValueText(wp, wp.Value, params)
        End Function

        Private Shared Function OperatorText(ByVal op As WhereParameter.Operand) As String
            Select Case op
                Case WhereParameter.Operand.NotEqual : Return "<>"
                Case WhereParameter.Operand.GreaterThan : Return ">"
                Case WhereParameter.Operand.GreaterThanOrEqual : Return ">="
                Case WhereParameter.Operand.LessThan : Return "<"
                Case WhereParameter.Operand.LessThanOrEqual : Return "<="
                Case WhereParameter.Operand.Like_ : Return "LIKE"
                Case WhereParameter.Operand.NotLike : Return "NOT LIKE"
                Case Else : Return "="
            End Select
        End Function

        ''' <summary>
        ''' The items of an IN list: an array or list, or text with the items between commas
        ''' (quotes around an item are taken off).
        ''' </summary>
        Private Shared Function ListValues(ByVal value As Object) As List(Of Object)
            Dim result As New List(Of Object)
            If value Is Nothing Then Return result
            If TypeOf value Is String Then
                Dim text As String = CStr(value)
                Dim current As New StringBuilder
                Dim inQuote As Boolean = False
                Dim i As Integer = 0
                While i < text.Length
                    Dim c As Char = text(i)
                    If c = "'"c Then
                        If inQuote AndAlso i + 1 < text.Length AndAlso text(i + 1) = "'"c Then
                            current.Append("'"c)
                            i += 1
                        Else
                            inQuote = Not inQuote
                        End If
                    ElseIf c = ","c AndAlso Not inQuote Then
                        result.Add(current.ToString().Trim())
                        current.Clear()
                    Else
                        current.Append(c)
                    End If
                    i += 1
                End While
                result.Add(current.ToString().Trim())
                result.RemoveAll(Function(o) CStr(o).Length = 0)
            ElseIf TypeOf value Is IEnumerable Then
                For Each o As Object In CType(value, IEnumerable)
                    result.Add(o)
                Next
            Else
                result.Add(value)
            End If
            Return result
        End Function

        Private Shared Function ValueText(ByVal wp As WhereParameter, ByVal value As Object, ByVal params As List(Of UAUADODB.Parameter)) As String
            If Not wp.UseParameter Then
                Return CStr(value)
            End If
            Dim baseName As String = If(wp.Param IsNot Nothing AndAlso Not String.IsNullOrEmpty(wp.Param.Name), wp.Param.Name.TrimStart("@"c), "p")
            If Not IsPlainName(baseName) Then baseName = "p"
            Dim parameter As New UAUADODB.Parameter
            parameter.Name = "@" & baseName & "_w" & params.Count.ToString()
            If wp.Param IsNot Nothing Then
                parameter.Type = wp.Param.Type
                parameter.Size = wp.Param.Size
                parameter.Precision = wp.Param.Precision
                parameter.NumericScale = wp.Param.NumericScale
            End If
            ' A LIKE pattern is text, whatever the type of the column it is matched with.
            If {WhereParameter.Operand.Like_, WhereParameter.Operand.NotLike, WhereParameter.Operand.Any_LIKE, WhereParameter.Operand.LikeStart,
                WhereParameter.Operand.Ilike}.Contains(wp.Operator) AndAlso Not IsTextType(parameter.Type) Then parameter.Type = UAUADODB.DataTypeEnum.adVarChar
            If value IsNot Nothing AndAlso TypeOf value Is String AndAlso CStr(value).Length > parameter.Size Then
                parameter.Size = CStr(value).Length
            End If
            parameter.Value = If(value Is Nothing, CObj(DBNull.Value), value)
            params.Add(parameter)
            Return parameter.Name
        End Function

        Private Function JoinsText(ByVal params As List(Of UAUADODB.Parameter)) As String
            If Not HasJoins Then Return ""
            Dim sql As New StringBuilder
            For Each join As JoinParameter In _joins
                Dim apply As Boolean = False
                Select Case join.JoinType
                    Case JoinParameter.enumJoinType.LeftJoin : sql.Append(" LEFT JOIN ")
                    Case JoinParameter.enumJoinType.RightJoin : sql.Append(" RIGHT JOIN ")
                    Case JoinParameter.enumJoinType.FullJoin : sql.Append(" FULL JOIN ")
                    Case JoinParameter.enumJoinType.CrossApply : sql.Append(" CROSS APPLY ") : apply = True
                    Case JoinParameter.enumJoinType.OuterApply : sql.Append(" OUTER APPLY ") : apply = True
                    Case JoinParameter.enumJoinType.OuterJoin
                        apply = join.IsExpression
                        sql.Append(If(apply, " OUTER APPLY ", " LEFT OUTER JOIN "))
                    Case Else : sql.Append(" INNER JOIN ")
                End Select
                If join.IsExpression Then
                    sql.Append("(").Append(join.JoinedTable).Append(")")
                ElseIf IsPlainName(join.JoinedTable) Then
                    sql.Append("[").Append(join.JoinedTable).Append("]")
                Else
                    sql.Append(join.JoinedTable)
                End If
                sql.Append(" AS [").Append(join.JoinedAlias).Append("]")
                If apply Then Continue For

                Dim conditions As New StringBuilder
                For Each cond As JoinCondition In join.JoinConditions.Values
                    Dim text As String = JoinConditionText(join, cond, params)
                    If text Is Nothing Then Continue For
                    If conditions.Length > 0 Then
                        conditions.Append(If(cond.Conjuction = WhereParameter.Conj.OR_, " OR ", " AND "))
                    End If
                    conditions.Append(text)
                Next
                sql.Append(" ON ").Append(If(conditions.Length > 0, conditions.ToString(), "1 = 1"))
            Next
            Return sql.ToString()
        End Function

        ''' <summary>
        ''' Column (of the entity's table, or of the alias the condition names) compared with
        ''' JoinColumn of the joined table, or with the condition's value. Nothing when the
        ''' condition was only read and never given either.
        ''' </summary>
        Private Function JoinConditionText(ByVal join As JoinParameter, ByVal cond As JoinCondition, ByVal params As List(Of UAUADODB.Parameter)) As String
            Dim left As String = QualifyColumn(cond.Column, cond.TableAlias)
            Dim joinColumn As String = cond.JoinColumn
            If Not String.IsNullOrEmpty(joinColumn) Then
                Dim right As String = If(IsPlainName(joinColumn), "[" & join.JoinedAlias & "].[" & joinColumn & "]", joinColumn)
                Return left & " " & OperatorText(cond.Operator) & " " & right
            End If
            If cond.Value IsNot Nothing OrElse (cond.IsDirty AndAlso (cond.Operator = WhereParameter.Operand.IsNull OrElse cond.Operator = WhereParameter.Operand.IsNotNull)) Then
                Return ConditionText(cond, left, params)
            End If
            Return Nothing
        End Function

#End Region

    End Class
End Namespace
