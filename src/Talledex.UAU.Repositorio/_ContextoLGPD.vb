' Maps the ContextoLGPD table to an entity that reads and writes rows through ADODB commands, with
' one typed property and one string property per column. The constructor sets QuerySource, and
' that name is used as the table name in every generated INSERT, DELETE and SELECT. It is also the
' source name under which where parameters are registered. The Where, Aggregate and Joins
' properties each create their helper once per entity, and the helpers add parameters to the
' shared Query object that later builds the SELECT. The Integração methods check a
' ContextoLGPDInfo first, then pass it to the base class or copy it into the current row, so no
' unchecked info reaches the database.
Option Strict On
Option Explicit On

Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Abstract base that holds the column mapping for ContextoLGPD. Row storage, cursor movement and
''' SQL execution come from SqlClientEntity.
''' </summary>
Public MustInherit Class _ContextoLGPD
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' The value must be in place before any command is built or any where parameter is
        ' registered, because each of them reads QuerySource.
        Me.QuerySource = "ContextoLGPD"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each property hands back a WhereParameter
    ''' that the caller fills with a value before loading.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and kept, so every tear-off property call goes through the same
        ''' instance bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property here builds a new WhereParameter and registers it with the query on every
        ''' access. Reading TearOff.Cod_clgpd twice therefore adds two Cod_clgpd conditions, which
        ''' is how a column can be filtered more than once.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Registers an Equal condition on the key column under QuerySource. The caller can
            ''' change the operand or set a value on the returned object.
            ''' </summary>
            Public ReadOnly Property Cod_clgpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_clgpd, Parameters.Cod_clgpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_clgpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_clgpd, Parameters.Descricao_clgpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Resumo_clgpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Resumo_clgpd, Parameters.Resumo_clgpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodColgpd_clgpd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodColgpd_clgpd, Parameters.CodColgpd_clgpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads of Where.Cod_clgpd return and
        ''' register one parameter only. Use TearOff when a second condition on the same column is
        ''' wanted.
        ''' </summary>
        Public ReadOnly Property Cod_clgpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Cod_clgpd_W Is Nothing Then
                    _Cod_clgpd_W = TearOff.Cod_clgpd
                End If
                Return _Cod_clgpd_W
            End Get
        End Property

        Public ReadOnly Property Descricao_clgpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Descricao_clgpd_W Is Nothing Then
                    _Descricao_clgpd_W = TearOff.Descricao_clgpd
                End If
                Return _Descricao_clgpd_W
            End Get
        End Property

        Public ReadOnly Property Resumo_clgpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Resumo_clgpd_W Is Nothing Then
                    _Resumo_clgpd_W = TearOff.Resumo_clgpd
                End If
                Return _Resumo_clgpd_W
            End Get
        End Property

        Public ReadOnly Property CodColgpd_clgpd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodColgpd_clgpd_W Is Nothing Then
                    _CodColgpd_clgpd_W = TearOff.CodColgpd_clgpd
                End If
                Return _CodColgpd_clgpd_W
            End Get
        End Property

        ''' <summary>
        ''' Each cache stays Nothing until its property is first read, and goes back to Nothing on
        ''' WhereClauseReset.
        ''' </summary>
        Private _Cod_clgpd_W As WhereParameter = Nothing
        Private _Descricao_clgpd_W As WhereParameter = Nothing
        Private _Resumo_clgpd_W As WhereParameter = Nothing
        Private _CodColgpd_clgpd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed together. Clearing only the caches would leave the old conditions
        ''' in the query, and flushing only the query would leave the caches holding parameters that
        ''' no longer take part.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Cod_clgpd_W = Nothing
            _Descricao_clgpd_W = Nothing
            _Resumo_clgpd_W = Nothing
            _CodColgpd_clgpd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, but registers aggregate parameters with AddAggregateParameter, and
    ''' those carry no query source.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' As with the where tear-offs, every property access creates and registers a new
        ''' AggregateParameter, so two reads add two aggregates on the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The variable is named where, but it holds an aggregate parameter for the key column.
            ''' </summary>
            Public ReadOnly Property Cod_clgpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_clgpd, Parameters.Cod_clgpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_clgpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_clgpd, Parameters.Descricao_clgpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Resumo_clgpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Resumo_clgpd, Parameters.Resumo_clgpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodColgpd_clgpd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodColgpd_clgpd, Parameters.CodColgpd_clgpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The cached first result keeps repeated reads of Aggregate.Cod_clgpd from registering
        ''' more than one aggregate.
        ''' </summary>
        Public ReadOnly Property Cod_clgpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Cod_clgpd_W Is Nothing Then
                    _Cod_clgpd_W = TearOff.Cod_clgpd
                End If
                Return _Cod_clgpd_W
            End Get
        End Property

        Public ReadOnly Property Descricao_clgpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Descricao_clgpd_W Is Nothing Then
                    _Descricao_clgpd_W = TearOff.Descricao_clgpd
                End If
                Return _Descricao_clgpd_W
            End Get
        End Property

        Public ReadOnly Property Resumo_clgpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Resumo_clgpd_W Is Nothing Then
                    _Resumo_clgpd_W = TearOff.Resumo_clgpd
                End If
                Return _Resumo_clgpd_W
            End Get
        End Property

        Public ReadOnly Property CodColgpd_clgpd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodColgpd_clgpd_W Is Nothing Then
                    _CodColgpd_clgpd_W = TearOff.CodColgpd_clgpd
                End If
                Return _CodColgpd_clgpd_W
            End Get
        End Property

        Private _Cod_clgpd_W As AggregateParameter = Nothing
        Private _Descricao_clgpd_W As AggregateParameter = Nothing
        Private _Resumo_clgpd_W As AggregateParameter = Nothing
        Private _CodColgpd_clgpd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Nulls every cache before flushing the query's aggregates, so the next property read
        ''' creates and registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Cod_clgpd_W = Nothing
            Me._Descricao_clgpd_W = Nothing
            Me._Resumo_clgpd_W = Nothing
            Me._CodColgpd_clgpd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Describes each column as an ADODB parameter with its SQL name, type and size. Every property
    ''' reads through CriaADODBAParameter instead of handing back a stored object.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Cod_clgpd() As UAUADODB.Parameter
            Get
                ' The integer columns pass size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_clgpd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_clgpd() As UAUADODB.Parameter
            Get
                ' Description maps to VarChar(250), and the summary below to VarChar(1000).
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_clgpd", SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property Resumo_clgpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Resumo_clgpd", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property CodColgpd_clgpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodColgpd_clgpd", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter found in the entity's JoinsProxy and exposes join conditions on this
    ''' table's columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The tear-off is built on the wrapped JoinParameter rather than on this clause, so any
        ''' JoinClause over the same JoinParameter reads and adds the same conditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

#Region "JoinClause TearOff's"
        ''' <summary>
        ''' Unlike the where tear-offs, these look up the JoinConditions dictionary by column name
        ''' first. A condition already present is returned as it is, and a new one is added only
        ''' when the key is absent, so no column is ever joined twice.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' With nothing under "Cod_clgpd" yet, this creates an Equal condition tied to table
            ''' ContextoLGPD and adds it. Later reads find that entry and return it.
            ''' </summary>
            Public ReadOnly Property Cod_clgpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_clgpd) Then
                        where = _clause.JoinConditions(ColumnNames.Cod_clgpd)
                    Else
                        ' The empty string and False are passed straight to JoinCondition. The
                        ' last argument names ContextoLGPD as the table the column belongs to.
                        where = New JoinCondition(ColumnNames.Cod_clgpd, Parameters.Cod_clgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ContextoLGPD")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_clgpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_clgpd) Then
                        where = _clause.JoinConditions(ColumnNames.Descricao_clgpd)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_clgpd, Parameters.Descricao_clgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ContextoLGPD")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Resumo_clgpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Resumo_clgpd) Then
                        where = _clause.JoinConditions(ColumnNames.Resumo_clgpd)
                    Else
                        where = New JoinCondition(ColumnNames.Resumo_clgpd, Parameters.Resumo_clgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ContextoLGPD")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodColgpd_clgpd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodColgpd_clgpd) Then
                        where = _clause.JoinConditions(ColumnNames.CodColgpd_clgpd)
                    Else
                        where = New JoinCondition(ColumnNames.CodColgpd_clgpd, Parameters.CodColgpd_clgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ContextoLGPD")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' The cache belongs to this JoinClause instance. JoinsProxy.Item builds a new JoinClause
        ''' on each lookup, so the dictionary check in the tear-off is what keeps a condition from
        ''' being duplicated.
        ''' </summary>
        Public ReadOnly Property Cod_clgpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cod_clgpd_J Is Nothing Then
                    _Cod_clgpd_J = TearOff.Cod_clgpd
                End If
                Return _Cod_clgpd_J
            End Get
        End Property

        Public ReadOnly Property Descricao_clgpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descricao_clgpd_J Is Nothing Then
                    _Descricao_clgpd_J = TearOff.Descricao_clgpd
                End If
                Return _Descricao_clgpd_J
            End Get
        End Property

        Public ReadOnly Property Resumo_clgpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Resumo_clgpd_J Is Nothing Then
                    _Resumo_clgpd_J = TearOff.Resumo_clgpd
                End If
                Return _Resumo_clgpd_J
            End Get
        End Property

        Public ReadOnly Property CodColgpd_clgpd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodColgpd_clgpd_J Is Nothing Then
                    _CodColgpd_clgpd_J = TearOff.CodColgpd_clgpd
                End If
                Return _CodColgpd_clgpd_J
            End Get
        End Property

        Private _Cod_clgpd_J As JoinCondition = Nothing
        Private _Descricao_clgpd_J As JoinCondition = Nothing
        Private _Resumo_clgpd_J As JoinCondition = Nothing
        Private _CodColgpd_clgpd_J As JoinCondition = Nothing

        ''' <summary>
        ''' Adds a column from the joined table to the result set. It acts on the shared
        ''' JoinParameter, so the change stays after this JoinClause is dropped.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and resets the caches together. A cache left set would keep
        ''' returning a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_clgpd_J = Nothing
            Me._Descricao_clgpd_J = Nothing
            Me._Resumo_clgpd_J = Nothing
            Me._CodColgpd_clgpd_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or returns a join condition keyed by the column. A key that exists already is
        ''' returned unchanged, so the Operand passed on a later call for that key does not apply.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim keyString As String
            ' With no FromJoinClause, the key is the bare column name, so "@Cod_clgpd" becomes
            ' "Cod_clgpd". That is the same key the tear-off properties use, so the two paths
            ' share one entry.
            If FromJoinClause Is Nothing Then
                keyString = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualifies the key with the other clause's alias. For alias "c2" and "@Cod_clgpd"
                ' the key is "[c2].[Cod_clgpd]", which keeps it separate from an unqualified
                ' Cod_clgpd entry.
                keyString = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If


            If _joinparameter.JoinConditions.ContainsKey(keyString) Then
                Return _joinparameter.JoinConditions(keyString)
            End If

            ' The table argument is Nothing here, whereas the tear-offs pass "ContextoLGPD".
            Dim lx As JoinCondition = New JoinCondition(keyString, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(lx)
            Return lx
        End Function


        ''' <summary>
        ''' A JoinClause holds no conditions of its own. Everything it adds or clears acts on the
        ''' JoinParameter passed in here.
        ''' </summary>
        Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region

#Region "Delete, Insert, Update and Load Methods and Clauses"

    ''' <summary>
    ''' Builds a positional INSERT covering all four columns, the key included, so Cod_clgpd must be
    ''' set by the caller before insert.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The order in which CreateParameters appends is the order of both the column list and the
        ' placeholders, so ADODB binds values by that position.
        Me.CreateParameters(cmd)
        Dim param As Parameter
        ' Each pass adds "[Name]," and "?,". The ToString(0, Length - 1) below then removes the
        ' last comma from each builder.
        For Each param In cmd.Parameters
            strSQL.Append("[")
            strSQL.Append(param.Name.Replace("@", ""))
            strSQL.Append("],")
            strValues.Append("?,")
        Next

        ' With the four parameters the text becomes INSERT INTO [ContextoLGPD]
        ' ([Cod_clgpd],[Descricao_clgpd],[Resumo_clgpd],[CodColgpd_clgpd]) VALUES (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters as the insert. The SQL text comes from the base GetSQLUpdate,
    ''' built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' The parameters must already be appended here, since GetSQLUpdate reads cmd.Parameters to
        ' build the statement.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)


        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key parameter. Whatever text CriaDeclaracaoParametros returns for it becomes
    ''' the start of the command text, with the DELETE statement appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText


        cmd.Parameters.Append(Parameters.Cod_clgpd)
        ' The text is assigned here first, so the += that follows appends to it rather than
        ' replacing it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' cc and cmd refer to the same Command object, so appending to cc.CommandText changes the
        ' command that is returned.
        Dim cc As Command = cmd

        cc.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Sets the single column order shared by the insert and update commands.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Cod_clgpd)
        cmd.Parameters.Append(Parameters.Descricao_clgpd)
        cmd.Parameters.Append(Parameters.Resumo_clgpd)
        cmd.Parameters.Append(Parameters.CodColgpd_clgpd)


    End Sub

    ''' <summary>
    ''' Cod_clgpd is the only key column. Both the delete command and LoadByPrimaryKey bind just
    ''' that one parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Cod_clgpd"}

    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and then stepping forward Index times, so Index is
    ''' zero-based. For example, Item(2) rewinds and calls MoveNext twice. Zero or a negative
    ''' Index leaves the cursor on the first row. An Index at or beyond RowCount steps forward
    ''' RowCount - 1 times from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= RowCount Then
            MyBase.Rewind()
            For lx As Integer = 0 To RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For lx As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If


    End Sub

    ''' <summary>
    ''' Created on first read and registered with Query.SetJoins once. Later reads return the same
    ''' proxy, so joins added to it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(CType(Me._joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
            End If
            Return Me._joins

        End Get

    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Adds a lookup by alias to the base join list, wrapping each stored JoinParameter in a
    ''' JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when the alias is unknown, so callers must test the result before use.
        ''' Each successful lookup builds a new JoinClause over the stored parameter.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Column names as constants. The where, aggregate and join tear-offs use them as column
    ''' identifiers, and the join dictionary uses them as keys.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Cod_clgpd As String = "Cod_clgpd"
        Public Const Descricao_clgpd As String = "Descricao_clgpd"
        Public Const Resumo_clgpd As String = "Resumo_clgpd"
        Public Const CodColgpd_clgpd As String = "CodColgpd_clgpd"

    End Class


#Region " Accessors"

    ''' <summary>
    ''' Holds one Field handle per column. The property accessors pass the handle, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private Class MyFields

        Private _Cod_clgpd As Field
        Private _Descricao_clgpd As Field
        Private _Resumo_clgpd As Field
        Private _CodColgpd_clgpd As Field


        Public Property Cod_clgpd() As Field
            Get
                Return _Cod_clgpd
            End Get
            Set(ByVal Value As Field)
                _Cod_clgpd = Value
            End Set

        End Property

        Public Property Descricao_clgpd() As Field
            Get
                Return _Descricao_clgpd
            End Get
            Set(ByVal Value As Field)
                _Descricao_clgpd = Value
            End Set

        End Property

        Public Property Resumo_clgpd() As Field
            Get
                Return _Resumo_clgpd
            End Get
            Set(ByVal Value As Field)
                _Resumo_clgpd = Value
            End Set

        End Property

        Public Property CodColgpd_clgpd() As Field
            Get
                Return _CodColgpd_clgpd
            End Get
            Set(ByVal Value As Field)
                _CodColgpd_clgpd = Value
            End Set

        End Property


    End Class

#End Region

#Region " Contains and Valid"
    ''' <summary>
    ''' Creates a single ContextoLGPDColumnNames on first call and returns that same instance every
    ''' time after.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContextoLGPDColumnNames
        If cx Is Nothing Then
            cx = New ContextoLGPDColumnNames()
        End If
        Return cx
    End Function

    Private cx As ContextoLGPDColumnNames
#End Region

#Region " Columns Names"
    ''' <summary>
    ''' ComClass exposes these names to COM clients, which cannot read the Const members of
    ''' ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class ContextoLGPDColumnNames

        Public ReadOnly Property Cod_clgpd() As String
            Get
                Return "Cod_clgpd"
            End Get
        End Property
        Public ReadOnly Property Descricao_clgpd() As String
            Get
                Return "Descricao_clgpd"
            End Get
        End Property
        Public ReadOnly Property Resumo_clgpd() As String
            Get
                Return "Resumo_clgpd"
            End Get
        End Property
        Public ReadOnly Property CodColgpd_clgpd() As String
            Get
                Return "CodColgpd_clgpd"
            End Get
        End Property

    End Class
#End Region

#Region "Generated Load/Insert/Update Custom Functions"
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and column of the table with no filter, and the where parameters on Query
    ''' play no part.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)

    End Function

    ''' <summary>
    ''' The returned Boolean is whatever LoadFromSql reports for this one-key query.
    ''' </summary>
    Public Overloads Overridable Function LoadByPrimaryKey(ByVal Cod_clgpd As Integer) As Boolean
        Dim parms As ListDictionary = New ListDictionary()
        Dim criterio As String = ""

        parms.Add(Parameters.Cod_clgpd, Cod_clgpd)

        ' parms holds the Cod_clgpd parameter paired with its value, and CriaDeclaracaoParametros
        ' turns that into the text placed before the SELECT.
        Dim sqlAppend As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        sqlAppend += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & criterio

        ' criterio is still empty when sqlAppend is built above. It gets its value here and is
        ' appended in the call below, so the final text is the declarations, then SELECT * FROM
        ' [ContextoLGPD] WHERE, then the key condition.
        criterio = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlAppend + criterio, parms)

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Typed accessors read and write the current row through GetField with the column's Field
    ''' handle and name, so they act on whichever row the cursor is on.
    ''' </summary>
    Public Overridable Property Cod_clgpd As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cod_clgpd, ColumnNames.Cod_clgpd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Cod_clgpd, ColumnNames.Cod_clgpd), Value)
        End Set

    End Property

    Public Overridable Property Descricao_clgpd As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_clgpd, ColumnNames.Descricao_clgpd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_clgpd, ColumnNames.Descricao_clgpd), Value)
        End Set

    End Property

    Public Overridable Property Resumo_clgpd As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Resumo_clgpd, ColumnNames.Resumo_clgpd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Resumo_clgpd, ColumnNames.Resumo_clgpd), Value)
        End Set

    End Property

    Public Overridable Property CodColgpd_clgpd As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodColgpd_clgpd, ColumnNames.CodColgpd_clgpd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodColgpd_clgpd, ColumnNames.CodColgpd_clgpd), Value)
        End Set

    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' The s_ properties map a null column to String.Empty on read, and String.Empty to a null
    ''' column on write.
    ''' </summary>
    Public Overridable Property s_Cod_clgpd As String
        Get
            ' The null test comes first, so a null column is never handed to GetIntegerAsString.
            If Me.IsColumnNull(ColumnNames.Cod_clgpd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_clgpd, ColumnNames.Cod_clgpd))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either one
            ' sets the column to null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Cod_clgpd)
            Else
                ' Any other text is converted by SetIntegerAsString and then written through the
                ' typed setter. For example, "12" stores 12 in Cod_clgpd.
                Me.Cod_clgpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_clgpd As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_clgpd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_clgpd, ColumnNames.Descricao_clgpd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_clgpd)
            Else
                Me.Descricao_clgpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Resumo_clgpd As String
        Get
            If Me.IsColumnNull(ColumnNames.Resumo_clgpd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Resumo_clgpd, ColumnNames.Resumo_clgpd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Resumo_clgpd)
            Else
                Me.Resumo_clgpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodColgpd_clgpd As String
        Get
            If Me.IsColumnNull(ColumnNames.CodColgpd_clgpd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodColgpd_clgpd, ColumnNames.CodColgpd_clgpd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodColgpd_clgpd)
            Else
                Me.CodColgpd_clgpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"

    ''' <summary>
    ''' One WhereClause per entity, created on first read. Its cached parameters last until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity, created on first read, in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing


#End Region

#Region "Fields Collection"

    ''' <summary>
    ''' Created with the entity, so the typed and string accessors always have a MyFields instance
    ''' to pass Field handles from.
    ''' </summary>
    Private fields As New MyFields()


#End Region


#Region "Integração"

    ''' <summary>
    ''' Runs before every insert, alter and AddNew that takes an info. At present it only applies
    ''' the not-null checks, and it rethrows with Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContextoLGPDInfo As ContextoLGPDInfo)

        Try

            'Valida Null
            ValidaDadosNotNull(objContextoLGPDInfo)


        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Cod_clgpd As Integer)


    End Sub

    ''' <summary>
    ''' Only the two string columns are checked. The integer columns cannot hold Nothing, and an
    ''' empty string passes, because the test is Is Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objContextoLGPDInfo As ContextoLGPDInfo)

        Dim sRetorno As String = ""

        Try


            ' Each missing name is added with a trailing comma. If both are missing, the message
            ' is "Descricao_clgpd,Resumo_clgpd,".
            If objContextoLGPDInfo.Descricao_clgpd Is Nothing Then
                sRetorno = sRetorno & "Descricao_clgpd" & ","
            End If

            If objContextoLGPDInfo.Resumo_clgpd Is Nothing Then
                sRetorno = sRetorno & "Resumo_clgpd" & ","
            End If

            ' One exception lists every missing column at once instead of stopping at the first.
            If sRetorno <> "" Then
                Throw New ExceptionValoresInvalidos("", sRetorno)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Writes the info into the in-memory rows. It updates the row with the same key if one exists,
    ''' and otherwise appends a new row. Nothing is sent to the database here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContextoLGPDInfo As ContextoLGPDInfo)

        Try

            'Validações
            ValidaDados(objContextoLGPDInfo)

            ' An empty set cannot hold a match, so the key search is skipped and a row is added
            ' straight away.
            Select Case Me.RowCount

                Case 0
                    MyBase.AddNew()

                Case Else

                    ' The view ends up at EOF when no row has this key. In that case a new row is
                    ' added, and otherwise the assignments below overwrite the matching row.
                    Me.FindByPrimaryKey(objContextoLGPDInfo)
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If

            End Select

            ' The key is assigned even to a matched row. It stays the same, because the match was
            ' found by that key.
            Me.Cod_clgpd = objContextoLGPDInfo.Cod_clgpd
            Me.Descricao_clgpd = objContextoLGPDInfo.Descricao_clgpd
            Me.Resumo_clgpd = objContextoLGPDInfo.Resumo_clgpd

            ' A null CodColgpd_clgpd on the info is carried over as a null column, not read
            ' through the integer property.
            If objContextoLGPDInfo.IsColumnNull(objContextoLGPDInfo.ColumnNames.CodColgpd_clgpd) Then
                Me.SetColumnNull(objContextoLGPDInfo.ColumnNames.CodColgpd_clgpd)
            Else
                Me.CodColgpd_clgpd = objContextoLGPDInfo.CodColgpd_clgpd
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an info that fails the not-null check never reaches the base
    ''' Insert.
    ''' </summary>
    Public Sub Insert(ByVal objContextoLGPDInfo As ContextoLGPDInfo)

        Try

            'Validações
            ValidaDados(objContextoLGPDInfo)

            'Insere no Banco de Dados
            MyBase.Insert(CType(objContextoLGPDInfo, Info))

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates in the same way as Insert, then hands the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objContextoLGPDInfo As ContextoLGPDInfo)

        Try

            'Validações
            ValidaDados(objContextoLGPDInfo)

            'Altera no Banco de Dados
            MyBase.Alter(CType(objContextoLGPDInfo, Info))

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an info that holds only the key and passes it to the info overload. Description and
    ''' summary stay unset, which is allowed, because the delete path does not call ValidaDados.
    ''' </summary>
    Public Sub Delete(ByVal Cod_clgpd As Integer)

        Try

            'Validações
            ValidaDELETE(Cod_clgpd)

            ' The local variable has the same name as the type. New ContextoLGPDInfo still creates
            ' the object, because the name refers to the type in that position.
            Dim ContextoLGPDInfo As New ContextoLGPDInfo

            ContextoLGPDInfo.Cod_clgpd = Cod_clgpd

            'Deleta no Banco de Dados
            Me.Delete(ContextoLGPDInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class, then removes the same row from the
    ''' loaded set so that memory matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objContextoLGPDInfo As ContextoLGPDInfo)

        Dim objContextoLGPD As New ContextoLGPD

        Try

            'Validações
            ValidaDELETE(objContextoLGPDInfo.Cod_clgpd)

            'Deleta no Banco de Dados
            MyBase.Delete(CType(objContextoLGPDInfo, Info))

            ' An empty set has nothing to remove, so the save and restore of position and filter
            ' are skipped as well.
            If Me.RowCount <> 0 Then

                ' Saves the cursor and filter first, because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro later puts both back.
                Me.ArmazenarPosicaoEFiltro()

                Dim ContextoLGPDInfo As New ContextoLGPDInfo

                ContextoLGPDInfo.Cod_clgpd = objContextoLGPDInfo.Cod_clgpd

                ' The search uses a new info holding only the key, the same shape that the Integer
                ' overload passes in.
                Me.FindByPrimaryKey(ContextoLGPDInfo)

                ' Only a row that was found is removed. AcceptChanges on the current row keeps the
                ' local delete from being sent to the database again as a pending change.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new ContextoLGPDInfo, reading each column through the typed
    ''' properties.
    ''' </summary>
    Public Function GetInfoData() As ContextoLGPDInfo


        Dim objContextoLGPDInfo As New ContextoLGPDInfo

        ' When the view has no current row (EOF or BOF), the returned info has no values set.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then


            objContextoLGPDInfo.Cod_clgpd = Me.Cod_clgpd
            objContextoLGPDInfo.Descricao_clgpd = Me.Descricao_clgpd
            objContextoLGPDInfo.Resumo_clgpd = Me.Resumo_clgpd
            ' A null CodColgpd_clgpd is left unset on the info rather than read through the
            ' integer property, the reverse of the null handling in AddNew.
            If Not Me.IsColumnNull(ColumnNames.CodColgpd_clgpd) Then
                objContextoLGPDInfo.CodColgpd_clgpd = Me.CodColgpd_clgpd
            End If


        End If

        Return objContextoLGPDInfo

    End Function

#End Region

End Class
