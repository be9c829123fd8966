' Maps the ApplMapaProrata table onto a SqlClientEntity, with three Int64/Int32 columns and
' Num_mapaproratappr as the identity key. Typed properties read and write the current row through
' GetField, and the s_ properties give string forms in which an empty string means null. Where and
' Aggregate give cached per-column parameters that register with the entity's Query on first use.
' Joins returns a proxy whose indexer wraps a named join in a JoinClause for adding join
' conditions. CreateParameters fixes the column order shared by the insert and update commands,
' and the insert reads back the new identity through SCOPE_IDENTITY.
Imports System.Data.Common
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ApplMapaProrata
    Inherits SqlClientEntity

    Public Sub New()

        ' The table name used by LoadAll, LoadByPrimaryKey and every command built below.
        Me.QuerySource = "ApplMapaProrata"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean

        Dim params As ListDictionary = Nothing

        ' Loads all rows with no parameters, so the list passed is Nothing.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal num_mapaproratappr As Int64) As Boolean

        Dim params As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' The Int64 key becomes the single entry of the parameter list, and
        ' CriaDeclaracaoParametros renders that list as the statement's opening text.
        params.Add(_ApplMapaProrata.Parameters.Num_mapaproratappr, num_mapaproratappr)

        Dim sqlStatement As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)

        ' sqlWhere is empty at this point, so the text ends at "WHERE ". The real predicate is
        ' joined on in the LoadFromSql call.
        sqlStatement += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere

        ' The base class supplies the key predicate, which has to use the parameter added above.
        sqlWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlStatement + sqlWhere, params)

    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read with the @-prefixed name, SQL type and
    ''' size. The names without @ become the column list of the insert.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_appl As UAUADODB.Parameter
            Get
                ' BigInt pairs with the Int64 Num_appl property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_appl", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_mapaprorata As UAUADODB.Parameter
            Get
                ' Int, not BigInt: Num_mapaprorata is the one Int32 column, matching its Integer
                ' property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_mapaprorata", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_mapaproratappr As UAUADODB.Parameter
            Get
                ' BigInt pairs with the Int64 identity key and the Int64 argument of
                ' LoadByPrimaryKey.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_mapaproratappr", SqlDbType.BigInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the column names as instance properties of a ComClass for COM clients.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ApplMapaProrataColumnNames
#Region "Public members"

        Public ReadOnly Property Num_appl() As String
            Get
                Return "Num_appl"
            End Get
        End Property

        Public ReadOnly Property Num_mapaprorata() As String
            Get
                Return "Num_mapaprorata"
            End Get
        End Property

        Public ReadOnly Property Num_mapaproratappr() As String
            Get
                Return "Num_mapaproratappr"
            End Get
        End Property

#End Region
    End Class

    ''' <summary>
    ''' Constant column names used as keys for GetField, IsColumnNull, SetColumnNull and the query
    ''' parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const Num_appl As String = "Num_appl"
        Public Const Num_mapaprorata As String = "Num_mapaprorata"
        Public Const Num_mapaproratappr As String = "Num_mapaproratappr"

    End Class

#Region "Where Clause"
    ''' <summary>
    ''' One Field slot per column, passed to GetField by the typed properties.
    ''' </summary>
    Private Class MyFields
        Public Property Num_appl As Field
        Public Property Num_mapaprorata As Field
        Public Property Num_mapaproratappr As Field

    End Class
#Region "WhereClause"

    ''' <summary>
    ''' The first read of a column property takes its parameter from TearOff, which adds it to the
    ''' Query, and caches it. Later reads return the cached parameter until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

#Region "TearOff's class"

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new WhereParameter and adds it to the Query under QuerySource.
            ''' Direct repeated reads therefore add repeated conditions, which the cached properties
            ''' below avoid.
            ''' </summary>
            Public ReadOnly Property Num_appl() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_appl, Parameters.Num_appl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_mapaprorata() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_mapaprorata, Parameters.Num_mapaprorata)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_mapaproratappr() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_mapaproratappr, Parameters.Num_mapaproratappr)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            ''' <summary>
            ''' Link back to the clause, used to reach the entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property Num_appl() As WhereParameter
            Get
                ' Registers only on the first read. Afterwards the stored parameter is returned.
                If _Num_appl_W Is Nothing Then
                    _Num_appl_W = TearOff.Num_appl
                End If
                Return _Num_appl_W
            End Get
        End Property

        Public ReadOnly Property Num_mapaprorata() As WhereParameter
            Get
                If _Num_mapaprorata_W Is Nothing Then
                    _Num_mapaprorata_W = TearOff.Num_mapaprorata
                End If
                Return _Num_mapaprorata_W
            End Get
        End Property

        Public ReadOnly Property Num_mapaproratappr() As WhereParameter
            Get
                If _Num_mapaproratappr_W Is Nothing Then
                    _Num_mapaproratappr_W = TearOff.Num_mapaproratappr
                End If
                Return _Num_mapaproratappr_W
            End Get
        End Property

        Private _Num_appl_W As WhereParameter = Nothing
        Private _Num_mapaprorata_W As WhereParameter = Nothing
        Private _Num_mapaproratappr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Resets the caches and flushes the Query's where list together. Doing only one would
        ''' leave the two out of step, so later reads would either skip registration or reuse stale
        ''' conditions.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_appl_W = Nothing
            _Num_mapaprorata_W = Nothing
            _Num_mapaproratappr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter = Nothing
        ''' <summary>
        ''' The tear-off is built once per clause on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, but feeds the Query's aggregate list, which
    ''' AggregateClauseReset empties.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read adds a new AggregateParameter to the Query.
            ''' </summary>
            Public ReadOnly Property Num_appl() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_appl, Parameters.Num_appl)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_mapaprorata() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_mapaprorata, Parameters.Num_mapaprorata)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_mapaproratappr() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_mapaproratappr, Parameters.Num_mapaproratappr)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property Num_appl() As AggregateParameter
            Get
                ' The first read goes through TearOff, and later reads reuse the stored parameter.
                If Me._Num_appl_W Is Nothing Then
                    Me._Num_appl_W = TearOff.Num_appl
                End If
                Return Me._Num_appl_W
            End Get
        End Property

        Public ReadOnly Property Num_mapaprorata() As AggregateParameter
            Get
                If Me._Num_mapaprorata_W Is Nothing Then
                    Me._Num_mapaprorata_W = TearOff.Num_mapaprorata
                End If
                Return Me._Num_mapaprorata_W
            End Get
        End Property

        Public ReadOnly Property Num_mapaproratappr() As AggregateParameter
            Get
                If Me._Num_mapaproratappr_W Is Nothing Then
                    Me._Num_mapaproratappr_W = TearOff.Num_mapaproratappr
                End If
                Return Me._Num_mapaproratappr_W
            End Get
        End Property

        Private _Num_appl_W As AggregateParameter = Nothing
        Private _Num_mapaprorata_W As AggregateParameter = Nothing
        Private _Num_mapaproratappr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears cached aggregates and the Query's aggregate list so that the next read registers
        ''' afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_appl_W = Nothing
            _Num_mapaprorata_W = Nothing
            _Num_mapaproratappr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class
#End Region

#End Region

#Region "JoinParameter Object"
#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter, read through JoinsProxy by alias, and adds or reuses join
    ''' conditions on it keyed by column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#Region "JoinParameter TearOff's"

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off works straight on the JoinParameter, not on the JoinClause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_appl() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' Looks up an existing condition under the bare column name before creating
                    ' one. Repeated reads therefore return the same condition and add no second
                    ' one.
                    If Me._clause.JoinConditions.ContainsKey("Num_appl") Then
                        condition = Me._clause.JoinConditions("Num_appl")
                    Else
                        ' New conditions are keyed by the bare column name and use this column's
                        ' parameter.
                        condition = New JoinCondition("Num_appl", Parameters.Num_appl)
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_mapaprorata() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_mapaprorata") Then
                        condition = Me._clause.JoinConditions("Num_mapaprorata")
                    Else
                        condition = New JoinCondition("Num_mapaprorata", Parameters.Num_mapaprorata)
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_mapaproratappr() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_mapaproratappr") Then
                        condition = Me._clause.JoinConditions("Num_mapaproratappr")
                    Else
                        condition = New JoinCondition("Num_mapaproratappr", Parameters.Num_mapaproratappr)
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary the properties read and fill.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region
        ''' <summary>
        ''' Adds a column of the joined table to the result set through the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the JoinParameter's conditions and the cached per-column references, so that the
        ''' next property read creates new conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_appl_J = Nothing
            _Num_mapaprorata_J = Nothing
            _Num_mapaproratappr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinedParameter As JoinCondition
            Dim JoinedColumn As String
            If FromJoinClause Is Nothing Then
                JoinedColumn = ColumnParameter.Name.Replace("@", "")
            Else
                JoinedColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Reuse by key means a second call for the same column does not change the Operand of
            ' the existing condition.
            If _joinparameter.JoinConditions.ContainsKey(JoinedColumn) Then
                JoinedParameter = _joinparameter.JoinConditions(JoinedColumn)
            Else
                JoinedParameter = New JoinCondition(JoinedColumn, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(JoinedParameter)
            End If
            Return JoinedParameter
        End Function
        Private _Num_appl_J As JoinCondition = Nothing
        Private _Num_mapaprorata_J As JoinCondition = Nothing
        Private _Num_mapaproratappr_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter itself, so it shares the same condition
                    ' dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_appl() As JoinCondition
            Get
                ' Caches the condition per JoinClause instance. A new JoinClause from the proxy
                ' starts with an empty cache but still finds the stored condition by key.
                If Me._Num_appl_J Is Nothing Then
                    Me._Num_appl_J = TearOff.Num_appl
                End If
                Return Me._Num_appl_J
            End Get
        End Property
        Public ReadOnly Property Num_mapaprorata() As JoinCondition
            Get
                If Me._Num_mapaprorata_J Is Nothing Then
                    Me._Num_mapaprorata_J = TearOff.Num_mapaprorata
                End If
                Return Me._Num_mapaprorata_J
            End Get
        End Property
        Public ReadOnly Property Num_mapaproratappr() As JoinCondition
            Get
                If Me._Num_mapaproratappr_J Is Nothing Then
                    Me._Num_mapaproratappr_J = TearOff.Num_mapaproratappr
                End If
                Return Me._Num_mapaproratappr_J
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' The indexer returns Nothing for an unknown alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wraps the stored JoinParameter on each lookup. Conditions
                    ' live in the JoinParameter, so they persist across lookups.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property resolves its Field through GetField with the column name, then calls the
    ''' base typed getter or setter.
    ''' </summary>
    Public Overridable Property Num_appl() As System.Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_appl, ColumnNames.Num_appl))
        End Get
        Set(ByVal Value As System.Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.Num_appl, ColumnNames.Num_appl), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int32, matching the Int parameter type of this column.
    ''' </summary>
    Public Overridable Property Num_mapaprorata() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_mapaprorata, ColumnNames.Num_mapaprorata))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_mapaprorata, ColumnNames.Num_mapaprorata), Value)
        End Set
    End Property
    Public Overridable Property Num_mapaproratappr() As System.Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_mapaproratappr, ColumnNames.Num_mapaproratappr))
        End Get
        Set(ByVal Value As System.Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.Num_mapaproratappr, ColumnNames.Num_mapaproratappr), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form: a null column reads as an empty string, and an empty string writes null. Other
    ''' text is converted by SetLongAsString and stored through Num_appl.
    ''' </summary>
    Public Overridable Property s_Num_appl() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_appl) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_appl, ColumnNames.Num_appl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_appl)
            Else
                Me.Num_appl = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string here sets the column to null, not 0. A value of 0 must be written through
    ''' Num_mapaprorata.
    ''' </summary>
    Public Overridable Property s_Num_mapaprorata() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_mapaprorata) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_mapaprorata, ColumnNames.Num_mapaprorata))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_mapaprorata)
            Else
                Me.Num_mapaprorata = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting this to an empty string nulls the identity column of the current row.
    ''' </summary>
    Public Overridable Property s_Num_mapaproratappr() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_mapaproratappr) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_mapaproratappr, ColumnNames.Num_mapaproratappr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_mapaproratappr)
            Else
                Me.Num_mapaproratappr = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built once per entity, so cached where parameters are shared by all callers.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Same single lazy instance as Where, for aggregates.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Field slots used by the typed and string properties.
    ''' </summary>
    Private fields As New MyFields

#End Region

#Region "Implementation"

    ''' <summary>
    ''' Builds the INSERT from every column but the identity, then assigns SCOPE_IDENTITY() to the
    ''' output parameter of Num_mapaproratappr.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim sqlCols As StringBuilder = New StringBuilder()
        Dim sqlVals As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters

            ' Skips the identity so that it gets neither a column nor a marker in the INSERT.
            If p.Name <> Parameters.Num_mapaproratappr.Name Then

                sqlCols.Append("[")
                sqlCols.Append(p.Name.Replace("@", ""))
                sqlCols.Append("],")

                sqlVals.Append("?,")
            End If
        Next

        Dim identityParameter As Parameter = New ParameterClass()

        ' The key parameter becomes output so that the final marker receives the generated
        ' identity.
        cmd.Parameters(Parameters.Num_mapaproratappr.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' With the trailing commas dropped, the text is INSERT INTO [ApplMapaProrata]
        ' ([Num_appl],[Num_mapaprorata]) VALUES (?,?), followed by SELECT ? = SCOPE_IDENTITY().
        ' The three markers bind by position to the three parameters in CreateParameters order.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            sqlCols.ToString(0, sqlCols.Length - 1), _
            sqlVals.ToString(0, sqlVals.Length - 1), _
            "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same three parameters as the insert. GetSQLUpdate builds the statement text from
    ''' them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
    ''' <summary>
    ''' Appends only the key parameter, then the declaration text, the DELETE and the key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlCols As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_mapaproratappr)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' This order sets the ? positions in the insert. Num_mapaproratappr must remain last to line
    ''' up with the SCOPE_IDENTITY marker.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Num_appl)
        cmd.Parameters.Append(Parameters.Num_mapaprorata)
        cmd.Parameters.Append(Parameters.Num_mapaproratappr)

    End Sub

    ''' <summary>
    ''' Single key column, the same one named by GetIdentityField and excluded from the insert
    ''' columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim ret() As String = {ColumnNames.Num_mapaproratappr}
        Return ret

    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_mapaproratappr"
    End Function

#End Region

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index. An Index at or past RowCount leaves it
    ''' on the last row. An Index of 0 or less leaves it on the first row. Index 1 steps forward
    ''' once.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        Dim i, count As Integer

        If Index >= Me.RowCount Then

            Me.Rewind()
            ' With no rows this is -2 and the loop is skipped, leaving the cursor rewound.
            count = Me.RowCount - 2

            For i = 0 To count
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' The inclusive For bound makes Index moves. Index 4 gives passes 0 through 3.
        Dim prevIndex As Integer = Index - 1

        Me.Rewind()

        For i = 0 To prevIndex
            Me.MoveNext()
        Next

    End Sub
    Private _joins As JoinsProxy
    ''' <summary>
    ''' Created and registered with Query.SetJoins only on the first read, so the Query and later
    ''' callers share this list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

End Class
