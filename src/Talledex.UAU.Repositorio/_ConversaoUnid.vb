' Exposes the ConversaoUnid table as a row-set entity built on SqlClientEntity, with a two-column
' key made of UnidConvertida_cu and UnidPL_cu. The Where, Aggregate and Joins builders register
' their conditions lazily on the shared base Query, and each keeps cached references that must be
' cleared together with that query. Typed properties and their s_ string twins read and write
' fields of the current row, so a load call (LoadAll or LoadByPrimaryKey) or AddNew must position
' the cursor before they are used. Insert, update and delete commands are ADODB text commands
' built from the Parameters factory. The methods that take ConversaoUnidInfo check the key fields,
' pass the work to the base class, and keep any loaded rows in step with the table.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

''' <summary>
''' Every SQL text built here targets QuerySource, which the constructor sets to the table name. Key
''' order comes from GetPrimaryKeyFields and column order from CreateParameters.
''' </summary>
Public MustInherit Class _ConversaoUnid
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Each column property builds one equality WhereParameter on first read and caches it. Later
    ''' reads return that same instance, which is the one handed to the query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' No caching happens here: every read creates a new WhereParameter and adds it to the
        ''' query. Reading TearOff.Fator_cu twice therefore registers two separate conditions on
        ''' Fator_cu, which is how a second condition on one column is added.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property UnidPL_cu() As WhereParameter
                Get
                    ' The operand starts as Equal. The Parameter comes from the Parameters
                    ' factory, which is called again on each read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidPL_cu, Parameters.UnidPL_cu, WhereParameter.Operand.Equal)
                    ' The condition is registered against QuerySource, so it applies to the
                    ' ConversaoUnid table in the built query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnidConvertida_cu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidConvertida_cu, Parameters.UnidConvertida_cu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fator_cu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Fator_cu, Parameters.Fator_cu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemCad_cu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QuemCad_cu, Parameters.QuemCad_cu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The tear-off is created once per WhereClause and reused after that. Its properties still
        ''' add a new parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
#End Region 	'TearOff's

        ''' <summary>
        ''' The first read registers the condition through the tear-off, and later reads return the
        ''' cached instance. Using Where.UnidPL_cu twice therefore adds only one condition.
        ''' </summary>
        Public ReadOnly Property UnidPL_cu() As WhereParameter
            Get
                If _UnidPL_cu_W Is Nothing Then
                    _UnidPL_cu_W = TearOff.UnidPL_cu
                End If
                Return _UnidPL_cu_W
            End Get
        End Property

        Public ReadOnly Property UnidConvertida_cu() As WhereParameter
            Get
                If _UnidConvertida_cu_W Is Nothing Then
                    _UnidConvertida_cu_W = TearOff.UnidConvertida_cu
                End If
                Return _UnidConvertida_cu_W
            End Get
        End Property

        Public ReadOnly Property Fator_cu() As WhereParameter
            Get
                If _Fator_cu_W Is Nothing Then
                    _Fator_cu_W = TearOff.Fator_cu
                End If
                Return _Fator_cu_W
            End Get
        End Property

        Public ReadOnly Property QuemCad_cu() As WhereParameter
            Get
                If _QuemCad_cu_W Is Nothing Then
                    _QuemCad_cu_W = TearOff.QuemCad_cu
                End If
                Return _QuemCad_cu_W
            End Get
        End Property

        Private _UnidPL_cu_W As WhereParameter = Nothing
        Private _UnidConvertida_cu_W As WhereParameter = Nothing
        Private _Fator_cu_W As WhereParameter = Nothing
        Private _QuemCad_cu_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches and the query's parameters have to be cleared together. If only the caches
        ''' were cleared, the old conditions would stay in the query. If only the query were
        ''' flushed, the cached properties would keep returning parameters that are no longer
        ''' registered and would never register again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _UnidPL_cu_W = Nothing
            _UnidConvertida_cu_W = Nothing
            _Fator_cu_W = Nothing
            _QuemCad_cu_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The owning entity is stored here so the nested tear-off can reach its Query and
        ''' QuerySource through _clause._entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One WhereClause is created per entity on first access, so all callers share its cached
    ''' conditions.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works the same way as WhereClause, but for aggregate parameters. AddAggregateParameter takes
    ''' no query source.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

#Region "TearOff's"
        ''' <summary>
        ''' Each read creates a new AggregateParameter and adds it to the query. Nothing is cached
        ''' at this level.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property UnidPL_cu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidPL_cu, Parameters.UnidPL_cu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnidConvertida_cu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidConvertida_cu, Parameters.UnidConvertida_cu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fator_cu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fator_cu, Parameters.Fator_cu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemCad_cu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuemCad_cu, Parameters.QuemCad_cu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
#End Region 	'TearOff's

        ''' <summary>
        ''' Cached like the WhereClause properties: the aggregate is added on the first read only.
        ''' </summary>
        Public ReadOnly Property UnidPL_cu() As AggregateParameter
            Get
                If _UnidPL_cu_W Is Nothing Then
                    _UnidPL_cu_W = TearOff.UnidPL_cu
                End If
                Return _UnidPL_cu_W
            End Get
        End Property

        Public ReadOnly Property UnidConvertida_cu() As AggregateParameter
            Get
                If _UnidConvertida_cu_W Is Nothing Then
                    _UnidConvertida_cu_W = TearOff.UnidConvertida_cu
                End If
                Return _UnidConvertida_cu_W
            End Get
        End Property

        Public ReadOnly Property Fator_cu() As AggregateParameter
            Get
                If _Fator_cu_W Is Nothing Then
                    _Fator_cu_W = TearOff.Fator_cu
                End If
                Return _Fator_cu_W
            End Get
        End Property

        Public ReadOnly Property QuemCad_cu() As AggregateParameter
            Get
                If _QuemCad_cu_W Is Nothing Then
                    _QuemCad_cu_W = TearOff.QuemCad_cu
                End If
                Return _QuemCad_cu_W
            End Get
        End Property

        Private _UnidPL_cu_W As AggregateParameter = Nothing
        Private _UnidConvertida_cu_W As AggregateParameter = Nothing
        Private _Fator_cu_W As AggregateParameter = Nothing
        Private _QuemCad_cu_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregate parameters together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _UnidPL_cu_W = Nothing
            _UnidConvertida_cu_W = Nothing
            _Fator_cu_W = Nothing
            _QuemCad_cu_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One AggregateClause is created per entity on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' QuerySource is set before any load or command builder runs. Every SQL statement in this
    ''' class reads it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConversaoUnid"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table into the entity. The Boolean result is whatever LoadFromSql
    ''' returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The key is passed as named parameters. The SQL text is made of three parts: a declaration
    ''' prefix built from those parameters, the SELECT ending in WHERE, and the key predicate from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal UnidConvertida_cu As String, ByVal UnidPL_cu As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strAdicionaClausulaWhere As String = ""

        ' UnidPL_cu is added before UnidConvertida_cu. CriaDeclaracaoParametros works from this
        ' dictionary.
        parameters.Add(_ConversaoUnid.Parameters.UnidPL_cu, UnidPL_cu)
        parameters.Add(_ConversaoUnid.Parameters.UnidConvertida_cu, UnidConvertida_cu)

        Dim strCriaDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' strAdicionaClausulaWhere is still empty at this point, so the text ends in "WHERE ". The
        ' predicate is appended only when LoadFromSql is called below.
        strCriaDeclaracaoParametros += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strAdicionaClausulaWhere

        strAdicionaClausulaWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strCriaDeclaracaoParametros + strAdicionaClausulaWhere, parameters)
    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the database column names. They are the keys passed to GetField,
    ''' IsColumnNull and SetColumnNull, and the names given to WhereParameter and JoinCondition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        Public Const UnidPL_cu As String = "UnidPL_cu"
        Public Const UnidConvertida_cu As String = "UnidConvertida_cu"
        Public Const Fator_cu As String = "Fator_cu"
        Public Const QuemCad_cu As String = "QuemCad_cu"
    End Class


    ''' <summary>
    ''' Creates one ConversaoUnidColumnNames per entity and returns it on later calls. It gives COM
    ''' callers the same strings as ColumnNames, which is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As ConversaoUnidColumnNames
        If isColumnNamesCom Is Nothing Then
            isColumnNamesCom = New ConversaoUnidColumnNames
        End If
        Return isColumnNamesCom
    End Function

    ''' <summary>
    ''' Each property returns the matching constant from ColumnNames, so the two stay identical.
    ''' </summary>
    <ComClass()> Public Class ConversaoUnidColumnNames

        Public ReadOnly Property UnidPL_cu() As String
            Get
                Return _ConversaoUnid.ColumnNames.UnidPL_cu
            End Get
        End Property

        Public ReadOnly Property UnidConvertida_cu() As String
            Get
                Return _ConversaoUnid.ColumnNames.UnidConvertida_cu
            End Get
        End Property

        Public ReadOnly Property Fator_cu() As String
            Get
                Return _ConversaoUnid.ColumnNames.Fator_cu
            End Get
        End Property

        Public ReadOnly Property QuemCad_cu() As String
            Get
                Return _ConversaoUnid.ColumnNames.QuemCad_cu
            End Get
        End Property

    End Class

    Private isColumnNamesCom As ConversaoUnidColumnNames

#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed accessor passes this entity's Field slot from fields, plus the column name, to
    ''' GetField. It then reads or writes the current row through the base typed helpers.
    ''' </summary>
    Public Overridable Property UnidPL_cu As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UnidPL_cu, ColumnNames.UnidPL_cu))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.UnidPL_cu, ColumnNames.UnidPL_cu), Value)
        End Set
    End Property

    Public Overridable Property UnidConvertida_cu As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UnidConvertida_cu, ColumnNames.UnidConvertida_cu))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.UnidConvertida_cu, ColumnNames.UnidConvertida_cu), Value)
        End Set
    End Property

    ''' <summary>
    ''' Fator_cu is the only Double column. Its accessors use GetDouble and SetDouble, and its
    ''' parameter uses adDouble.
    ''' </summary>
    Public Overridable Property Fator_cu As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Fator_cu, ColumnNames.Fator_cu))
        End Get
        Set(Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Fator_cu, ColumnNames.Fator_cu), Value)
        End Set
    End Property

    Public Overridable Property QuemCad_cu As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.QuemCad_cu, ColumnNames.QuemCad_cu))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.QuemCad_cu, ColumnNames.QuemCad_cu), Value)
        End Set
    End Property


    ''' <summary>
    ''' On read, a null column becomes an empty string. A column that holds an actual empty string
    ''' also reads as "", so this property cannot tell the two apart.
    ''' </summary>
    Public Overridable Property s_UnidPL_cu() As String
        Get
            If IsColumnNull(ColumnNames.UnidPL_cu) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UnidPL_cu, ColumnNames.UnidPL_cu))
            End If
        End Get
        Set(Value As String)
            ' VB string equality treats Nothing as equal to "", so assigning either one stores
            ' null. Any other value is converted and routed through the typed setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UnidPL_cu)
            Else
                UnidPL_cu = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UnidConvertida_cu() As String
        Get
            If IsColumnNull(ColumnNames.UnidConvertida_cu) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UnidConvertida_cu, ColumnNames.UnidConvertida_cu))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UnidConvertida_cu)
            Else
                UnidConvertida_cu = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the string form of the Double column. Assigning "" makes the column null, and any
    ''' other text goes through SetDoubleAsString and then the Fator_cu setter.
    ''' </summary>
    Public Overridable Property s_Fator_cu() As String
        Get
            If IsColumnNull(ColumnNames.Fator_cu) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Fator_cu, ColumnNames.Fator_cu))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Fator_cu)
            Else
                Fator_cu = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuemCad_cu() As String
        Get
            If IsColumnNull(ColumnNames.QuemCad_cu) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.QuemCad_cu, ColumnNames.QuemCad_cu))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.QuemCad_cu)
            Else
                QuemCad_cu = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region


    ''' <summary>
    ''' With the four parameters from CreateParameters, this produces INSERT INTO [ConversaoUnid]
    ''' ([UnidPL_cu],[UnidConvertida_cu],[Fator_cu],[QuemCad_cu]) VALUES (?,?,?,?). The ?
    ''' placeholders are positional, so the parameter order decides which value goes to which
    ''' column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()

        Dim columns As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As Parameter

        ' The column name is the parameter name without "@". Every column is bracketed, and each
        ' gets one placeholder.
        For Each p In cmd.Parameters
            columns.Append("[")
            columns.Append(p.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma. CreateParameters always appends four
        ' parameters, so both builders are non-empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, _
            columns.ToString(0, columns.Length - 1), _
            values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' The parameters are the same four, in the same order, as for insert. The base GetSQLUpdate
    ''' turns them into the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended. The text is the declaration prefix followed by
    ''' DELETE with the key predicate from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim wherePrimaryKey As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.UnidPL_cu)
        cmd.Parameters.Append(Parameters.UnidConvertida_cu)


        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This order defines the INSERT column list and the placeholder positions. The two key columns
    ''' come first, then Fator_cu and QuemCad_cu.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.UnidPL_cu)
        cmd.Parameters.Append(Parameters.UnidConvertida_cu)
        cmd.Parameters.Append(Parameters.Fator_cu)
        cmd.Parameters.Append(Parameters.QuemCad_cu)

    End Sub

    ''' <summary>
    ''' Lists UnidConvertida_cu before UnidPL_cu. This is the same order LoadByPrimaryKey and Delete
    ''' use for their arguments.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"UnidConvertida_cu", "UnidPL_cu"}
    End Function

    ''' <summary>
    ''' The JoinsProxy is created and registered with Query.SetJoins only once. Joins added to it
    ''' later go into the list the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get

    End Property
    Private _joins As JoinsProxy = Nothing

    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not present. Otherwise it wraps the stored
        ''' JoinParameter in a new JoinClause on every call, so the cached condition fields of one
        ''' wrapper are not seen by the next.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join conditions and the cached properties together, so the next property read
        ''' creates and registers a fresh condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _UnidPL_cu_J = Nothing
            _UnidConvertida_cu_J = Nothing
            _Fator_cu_J = Nothing
            _QuemCad_cu_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim result As JoinCondition
            Dim colName As String
            If FromJoinClause Is Nothing Then
                colName = ColumnParameter.Name.Replace("@", "")
            Else
                colName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(colName) Then
                result = _joinparameter.JoinConditions.Item(colName)
            Else
                result = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(result)
            End If

            Return result
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. The tear-off underneath finds any existing condition by
        ''' column name, so a new wrapper does not add a duplicate.
        ''' </summary>
        Public ReadOnly Property UnidPL_cu() As JoinCondition
            Get
                If _UnidPL_cu_J Is Nothing Then
                    _UnidPL_cu_J = TearOff.UnidPL_cu
                End If
                Return _UnidPL_cu_J
            End Get
        End Property

        Public ReadOnly Property UnidConvertida_cu() As JoinCondition
            Get
                If _UnidConvertida_cu_J Is Nothing Then
                    _UnidConvertida_cu_J = TearOff.UnidConvertida_cu
                End If
                Return _UnidConvertida_cu_J
            End Get
        End Property

        Public ReadOnly Property Fator_cu() As JoinCondition
            Get
                If _Fator_cu_J Is Nothing Then
                    _Fator_cu_J = TearOff.Fator_cu
                End If
                Return _Fator_cu_J
            End Get
        End Property

        Public ReadOnly Property QuemCad_cu() As JoinCondition
            Get
                If _QuemCad_cu_J Is Nothing Then
                    _QuemCad_cu_J = TearOff.QuemCad_cu
                End If
                Return _QuemCad_cu_J
            End Get
        End Property

        Private _UnidPL_cu_J As JoinCondition = Nothing
        Private _UnidConvertida_cu_J As JoinCondition = Nothing
        Private _Fator_cu_J As JoinCondition = Nothing
        Private _QuemCad_cu_J As JoinCondition = Nothing

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the Where and Aggregate tear-offs, each property first looks up an existing
        ''' condition keyed by the bare column name and reuses it. This is the same key
        ''' AddJoinCondition builds when FromJoinClause is Nothing, so both paths share one entry.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property UnidPL_cu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UnidPL_cu) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UnidPL_cu)
                    Else
                        ' A new condition uses Equal as the operand and "ConversaoUnid" as its
                        ' last argument. It is stored on the JoinParameter so later lookups find
                        ' it.
                        where = New JoinCondition(ColumnNames.UnidPL_cu, Parameters.UnidPL_cu, "", WhereParameter.Operand.Equal, False, Nothing, "ConversaoUnid")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnidConvertida_cu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UnidConvertida_cu) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UnidConvertida_cu)
                    Else
                        where = New JoinCondition(ColumnNames.UnidConvertida_cu, Parameters.UnidConvertida_cu, "", WhereParameter.Operand.Equal, False, Nothing, "ConversaoUnid")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fator_cu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Fator_cu) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Fator_cu)
                    Else
                        where = New JoinCondition(ColumnNames.Fator_cu, Parameters.Fator_cu, "", WhereParameter.Operand.Equal, False, Nothing, "ConversaoUnid")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemCad_cu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.QuemCad_cu) Then
                        where = _clause.JoinConditions.Item(ColumnNames.QuemCad_cu)
                    Else
                        where = New JoinCondition(ColumnNames.QuemCad_cu, Parameters.QuemCad_cu, "", WhereParameter.Operand.Equal, False, Nothing, "ConversaoUnid")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region 	'TearOff's

        ''' <summary>
        ''' The tear-off is built over this clause's JoinParameter and created once per JoinClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        Private _joinparameter As JoinParameter

    End Class

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, and nothing is cached here. The name
    ''' passed in, minus "@", is what the insert builder and AddJoinCondition use as the column
    ''' name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property UnidPL_cu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UnidPL_cu", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property UnidConvertida_cu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UnidConvertida_cu", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Fator_cu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Fator_cu", UAUADODB.DataTypeEnum.adDouble, 30, 23)
            End Get
        End Property

        Public Shared ReadOnly Property QuemCad_cu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuemCad_cu", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Each entity instance holds its own set of Field slots. The property accessors pass these
    ''' slots to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' There is one Field slot per column. Each slot starts as Nothing and is only ever handed to
    ''' GetField.
    ''' </summary>
    Private Class MyFields


        Public Property UnidPL_cu As Field

        Public Property UnidConvertida_cu As Field

        Public Property Fator_cu As Field

        Public Property QuemCad_cu As Field
    End Class

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. With
    ''' 10 rows, Index 3 gives three MoveNext calls and lands on the fourth row. Index &lt;= 0
    ''' lands on the first row. Index &gt;= RowCount steps RowCount - 1 times, ending on the
    ''' last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        If Index >= Me.RowCount Then
            MyBase.Rewind()
            ' Runs RowCount - 1 times. On an empty set any Index of zero or more takes this
            ' branch, and the loop body does not run at all, leaving only the Rewind.
            For i = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' The only validation is the null check on the key fields.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConversaoUnidInfo As ConversaoUnidInfo)
        Try
            ValidaDadosNotNull(objConversaoUnidInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal UnidConvertida_cu As String, ByVal UnidPL_cu As String)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the names of missing key fields into one comma-terminated list. If both are Nothing,
    ''' erros becomes "UnidPL_cu,UnidConvertida_cu,". Empty strings pass, and Fator_cu and
    ''' QuemCad_cu are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConversaoUnidInfo As ConversaoUnidInfo)
        Dim erros As String = ""

        Try
            If objConversaoUnidInfo.UnidPL_cu Is Nothing Then
                erros = erros + "UnidPL_cu,"
            End If
            If objConversaoUnidInfo.UnidConvertida_cu Is Nothing Then
                erros = erros + "UnidConvertida_cu,"
            End If

            If erros <> "" Then
                Throw New ExceptionValoresInvalidos("", erros)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the info into the loaded row with the same key if there is one, and into a new row
    ''' otherwise. An existing row's fields are overwritten in memory.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConversaoUnidInfo As ConversaoUnidInfo)
        Try
            ValidaDados(objConversaoUnidInfo)

            'se o FindByPrimaryKey deu certo e não está EOF, esse AddNew() não é necessário, porque já tem no banco
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey is only tried when rows are loaded. It leaves the cursor on the
                ' match, or at EOF when there is none.
                MyBase.FindByPrimaryKey(objConversaoUnidInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.UnidPL_cu = objConversaoUnidInfo.UnidPL_cu
            Me.UnidConvertida_cu = objConversaoUnidInfo.UnidConvertida_cu
            ' A null in the info becomes a null column, rather than the default value of the typed
            ' property.
            If objConversaoUnidInfo.IsColumnNull(objConversaoUnidInfo.ColumnNames().Fator_cu) Then
                MyBase.SetColumnNull(objConversaoUnidInfo.ColumnNames().Fator_cu)
            Else
                Me.Fator_cu = objConversaoUnidInfo.Fator_cu
            End If
            If objConversaoUnidInfo.IsColumnNull(objConversaoUnidInfo.ColumnNames().QuemCad_cu) Then
                MyBase.SetColumnNull(objConversaoUnidInfo.ColumnNames().QuemCad_cu)
            Else
                Me.QuemCad_cu = objConversaoUnidInfo.QuemCad_cu
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the key check happens here before the base Insert. The loaded rows are not touched.
    ''' </summary>
    Public Sub Insert(ByVal objConversaoUnidInfo As ConversaoUnidInfo)
        Try
            ValidaDados(objConversaoUnidInfo)

            MyBase.Insert(objConversaoUnidInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as Insert, but calls the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objConversaoUnidInfo As ConversaoUnidInfo)
        Try
            ValidaDados(objConversaoUnidInfo)

            MyBase.Alter(objConversaoUnidInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that holds only the two key values and hands it to the other overload, which
    ''' also runs ValidaDELETE.
    ''' </summary>
    Public Sub Delete(ByVal UnidConvertida_cu As String, ByVal UnidPL_cu As String)
        Try
            ValidaDELETE(UnidConvertida_cu, UnidPL_cu)
            Dim info As ConversaoUnidInfo = New ConversaoUnidInfo()

            info.UnidPL_cu = UnidPL_cu
            info.UnidConvertida_cu = UnidConvertida_cu

            Delete(info)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the table through the base class first. Then, if rows are loaded, it removes the
    ''' matching loaded row so the in-memory set matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objConversaoUnidInfo As ConversaoUnidInfo)
        Dim p As New ConversaoUnid()

        Try
            ValidaDELETE(objConversaoUnidInfo.UnidConvertida_cu, objConversaoUnidInfo.UnidPL_cu)

            MyBase.Delete(objConversaoUnidInfo)

            If Me.RowCount <> 0 Then
                ' The current position and filter are saved because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The lookup uses a new info that carries only the key values.
                Dim x As New ConversaoUnidInfo()
                x.UnidPL_cu = objConversaoUnidInfo.UnidPL_cu
                x.UnidConvertida_cu = objConversaoUnidInfo.UnidConvertida_cu

                MyBase.FindByPrimaryKey(x)

                ' Only a row that was actually found is deleted. The change is then accepted for
                ' the current row only.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ConversaoUnidInfo
        Dim info As ConversaoUnidInfo = New ConversaoUnidInfo()
        ' The copy is skipped when EOF or BOF is true, which means no row is current. The
        ' caller then gets an info with every field at its default.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            info.UnidPL_cu = Me.UnidPL_cu
            info.UnidConvertida_cu = Me.UnidConvertida_cu

            ' A null column is not copied, so that field on the info is left unassigned.
            If Not Me.IsColumnNull(ColumnNames.Fator_cu) Then
                info.Fator_cu = Me.Fator_cu
            End If

            If Not Me.IsColumnNull(ColumnNames.QuemCad_cu) Then
                info.QuemCad_cu = Me.QuemCad_cu
            End If
        End If
        Return info
    End Function
End Class
