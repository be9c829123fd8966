' Maps the LogMotivoReconhecimentoJurosObra table, named once as QuerySource, onto an entity with
' two columns: the smallint key CodMotivo_lmr and the varchar DescMotivo_lmr. Typed properties
' read and write the current row through the base field accessors, and the s_ variants turn an
' empty string into a database null and back. The nested Where, Aggregate and Join classes build
' query parts lazily and register them on the base Query. The Parameters class supplies the ADODB
' parameters used by the key lookup and by the insert, update and delete commands that the base
' class asks for through the overrides. The Info-based methods validate first and then call the
' base, and Delete also removes the matching row from the loaded set.
Imports System
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Componente auto-generated de acesso a dados.
''' </summary>
Public MustInherit Class _LogMotivoReconhecimentoJurosObra
    Inherits SqlClientEntity
    ''' <summary>
    ''' QuerySource is the only place the table name is set, and every command here reads it: the
    ''' loads, the insert and delete text, and the where-parameter registration.
    ''' </summary>
    Public Sub New()

        Me.QuerySource = "LogMotivoReconhecimentoJurosObra"
    End Sub
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        ' The SELECT has no WHERE clause and an empty parameter list, so it loads every row of the
        ' table.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads at most the row whose key equals CodMotivo_lmr, using a parameter declared as
    ''' smallint.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodMotivo_lmr As Short) As Boolean

        Dim parameters As New ListDictionary
        Dim sqlWhere As String = ""
        parameters.Add(_LogMotivoReconhecimentoJurosObra.Parameters.CodMotivo_lmr, CodMotivo_lmr)

        ' The text built from the parameter list goes in front of the SELECT, so the final command
        ' is that prefix, then the SELECT, then the key condition.
        Dim sqlCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' sqlWhere is still empty at this point, so this only appends "SELECT * FROM
        ' [LogMotivoReconhecimentoJurosObra] WHERE ".
        sqlCommand += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere

        ' The actual key condition comes from the base class, using the names returned by
        ' GetPrimaryKeyFields, and is appended on the next line.
        sqlWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql((sqlCommand + sqlWhere), parameters, _
            CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates one LogMotivoReconhecimentoJurosObraColumnNames on the first call and returns that
    ''' same instance on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As LogMotivoReconhecimentoJurosObraColumnNames

        If (Me._LogMotivoReconhecimentoJurosObraColumnNames Is Nothing) Then
            Me._LogMotivoReconhecimentoJurosObraColumnNames = New LogMotivoReconhecimentoJurosObraColumnNames
        End If
        Return Me._LogMotivoReconhecimentoJurosObraColumnNames

    End Function

    Private _LogMotivoReconhecimentoJurosObraColumnNames As LogMotivoReconhecimentoJurosObraColumnNames
    ''' <summary>
    ''' Reads and writes the key of the current row as a Short; the fields slot and the column
    ''' constant are passed together to the base GetField.
    ''' </summary>
    Public Overridable Property CodMotivo_lmr() As Short

        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodMotivo_lmr, ColumnNames.CodMotivo_lmr))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodMotivo_lmr, ColumnNames.CodMotivo_lmr), Value)
        End Set

    End Property

    Public Overridable Property DescMotivo_lmr() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescMotivo_lmr, ColumnNames.DescMotivo_lmr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescMotivo_lmr, ColumnNames.DescMotivo_lmr), Value)
        End Set

    End Property


    ''' <summary>
    ''' String form of the key. A null column reads as String.Empty rather than as a number.
    ''' </summary>
    Public Overridable Property s_CodMotivo_lmr() As String

        Get
            If Me.IsColumnNull(ColumnNames.CodMotivo_lmr) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodMotivo_lmr, ColumnNames.CodMotivo_lmr))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string stores a database null instead of converting, so "" round-trips as
            ' null. Any other text goes through SetShortAsString and is then assigned through the
            ' typed CodMotivo_lmr property.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodMotivo_lmr)
            Else
                CodMotivo_lmr = MyBase.SetShortAsString(value)
            End If
        End Set

    End Property


    ''' <summary>
    ''' Same null and empty-string mapping as s_CodMotivo_lmr, for the description column.
    ''' </summary>
    Public Overridable Property s_DescMotivo_lmr() As String

        Get
            If Me.IsColumnNull(ColumnNames.DescMotivo_lmr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescMotivo_lmr, ColumnNames.DescMotivo_lmr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DescMotivo_lmr)
            Else
                DescMotivo_lmr = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property


    ''' <summary>
    ''' Holds one Field slot per column. The entity keeps a single instance in the fields member,
    ''' and every typed property passes its slot to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property CodMotivo_lmr() As Field
            Get
            Return _CodMotivo_lmr
            End Get
            Set(ByVal Value As Field)
                _CodMotivo_lmr = Value
            End Set
        End Property
        Private _CodMotivo_lmr As Field
        Public Property DescMotivo_lmr() As Field
            Get
            Return _DescMotivo_lmr
            End Get
            Set(ByVal Value As Field)
                _DescMotivo_lmr = Value
            End Set
        End Property
        Private _DescMotivo_lmr As Field
    End Class
#Region "Where Clause"
    ''' <summary>
    ''' Gives typed access to per-column equality filters. Each filter is created on first use and
    ''' is registered on the owning entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get

                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the parameter, so repeated reads of Where.CodMotivo_lmr return the same object
        ''' and register it only once until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property CodMotivo_lmr() As WhereParameter
            Get
                If Me._CodMotivo_lmr_W Is Nothing Then
                    Me._CodMotivo_lmr_W = TearOff.CodMotivo_lmr
                End If
                Return Me._CodMotivo_lmr_W
            End Get
        End Property

        Public ReadOnly Property DescMotivo_lmr() As WhereParameter
            Get
                If Me._DescMotivo_lmr_W Is Nothing Then
                    Me._DescMotivo_lmr_W = TearOff.DescMotivo_lmr
                End If
                Return Me._DescMotivo_lmr_W
            End Get
        End Property

        Private _CodMotivo_lmr_W As WhereParameter = Nothing
        Private _DescMotivo_lmr_W As WhereParameter = Nothing
        ''' <summary>
        ''' Drops both cached parameters and flushes every where parameter from the query. After
        ''' this, the next property read creates and registers a fresh parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._CodMotivo_lmr_W = Nothing
            Me._DescMotivo_lmr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)

                Me._clause = clause

            End Sub


            ''' <summary>
            ''' Every read builds a new Equal parameter and adds it to the query under the entity's
            ''' QuerySource. Reading through TearOff directly, rather than through the cached
            ''' property, adds one more condition on each access.
            ''' </summary>
            Public ReadOnly Property CodMotivo_lmr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_LogMotivoReconhecimentoJurosObra.ColumnNames.CodMotivo_lmr, Parameters.CodMotivo_lmr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescMotivo_lmr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_LogMotivoReconhecimentoJurosObra.ColumnNames.DescMotivo_lmr, Parameters.DescMotivo_lmr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Parallel to WhereClause, but it feeds aggregate parameters to the query instead of filters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)


            Me._entity = entity

        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get

                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the aggregate parameter so that a second read does not add a second aggregate for
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property CodMotivo_lmr() As AggregateParameter
            Get
                If Me._CodMotivo_lmr_W Is Nothing Then
                    Me._CodMotivo_lmr_W = TearOff.CodMotivo_lmr
                End If
                Return Me._CodMotivo_lmr_W
            End Get
        End Property

        Public ReadOnly Property DescMotivo_lmr() As AggregateParameter
            Get
                If Me._DescMotivo_lmr_W Is Nothing Then
                    Me._DescMotivo_lmr_W = TearOff.DescMotivo_lmr
                End If
                Return Me._DescMotivo_lmr_W
            End Get
        End Property

        Private _CodMotivo_lmr_W As AggregateParameter = Nothing
        Private _DescMotivo_lmr_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Clears the cached parameters together with the query's aggregate list, so the cache and
        ''' the query stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._CodMotivo_lmr_W = Nothing
            Me._DescMotivo_lmr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodMotivo_lmr() As AggregateParameter
                Get
                    ' Unlike the where parameters, aggregate parameters are added without the
                    ' QuerySource argument.
                    Dim where As AggregateParameter = New AggregateParameter(_LogMotivoReconhecimentoJurosObra.ColumnNames.CodMotivo_lmr, Parameters.CodMotivo_lmr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescMotivo_lmr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_LogMotivoReconhecimentoJurosObra.ColumnNames.DescMotivo_lmr, Parameters.DescMotivo_lmr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

#End Region

    ''' <summary>
    ''' Every property read calls the factory again, so each command or condition that uses these
    ''' gets the result of its own call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property CodMotivo_lmr() As Parameter
            Get
                ' The key is declared as SmallInt with a size of 0, matching the Short used by
                ' CodMotivo_lmr and LoadByPrimaryKey.
                Return UAUADODBUtil.CriaADODBAParameter("@CodMotivo_lmr", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescMotivo_lmr() As Parameter
            Get
                ' The description is declared as VarChar with a size of 100.
                Return UAUADODBUtil.CriaADODBAParameter("@DescMotivo_lmr", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps a JoinParameter held by the query and offers typed join conditions on this table's
    ''' columns plus free-form conditions through AddJoinCondition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built lazily over the same JoinParameter, so the tear-off and this clause read and write
        ''' one JoinConditions collection.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the cached conditions together with the collection; otherwise the properties
        ''' would keep returning conditions that are no longer in it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodMotivo_lmr_J = Nothing
            Me._DescMotivo_lmr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As _LogMotivoReconhecimentoJurosObra.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim _ColumnName As String
            If FromJoinClause Is Nothing Then
                _ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                _ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' The lookup by column name is what keeps the same column from being joined twice
            ' under one key.
            If _joinparameter.JoinConditions.ContainsKey(_ColumnName) Then
                jc = _joinparameter.JoinConditions(_ColumnName)
            Else
                jc = New JoinCondition(_ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        ''' <summary>
        ''' Caches the condition from the tear-off. A clause from a new Joins(alias) read starts
        ''' with empty caches, but the tear-off's key lookup returns the condition that already
        ''' exists.
        ''' </summary>
        Public ReadOnly Property CodMotivo_lmr() As JoinCondition
            Get
                If Me._CodMotivo_lmr_J Is Nothing Then
                    Me._CodMotivo_lmr_J = TearOff.CodMotivo_lmr
                End If
                Return Me._CodMotivo_lmr_J
            End Get
        End Property

        Public ReadOnly Property DescMotivo_lmr() As JoinCondition
            Get
                If Me._DescMotivo_lmr_J Is Nothing Then
                    Me._DescMotivo_lmr_J = TearOff.DescMotivo_lmr
                End If
                Return Me._DescMotivo_lmr_J
            End Get
        End Property

        Private _CodMotivo_lmr_J As JoinCondition = Nothing
        Private _DescMotivo_lmr_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Keyed by the bare column name. It reuses an existing condition, or else adds an
            ''' Equal condition tagged with the table name LogMotivoReconhecimentoJurosObra.
            ''' </summary>
            Public ReadOnly Property CodMotivo_lmr() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LogMotivoReconhecimentoJurosObra.ColumnNames.CodMotivo_lmr) Then
                        jc = _clause.JoinConditions(_LogMotivoReconhecimentoJurosObra.ColumnNames.CodMotivo_lmr)
                    Else
                        jc = New JoinCondition(_LogMotivoReconhecimentoJurosObra.ColumnNames.CodMotivo_lmr, Parameters.CodMotivo_lmr, "", WhereParameter.Operand.Equal, False, Nothing, "LogMotivoReconhecimentoJurosObra")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DescMotivo_lmr() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_LogMotivoReconhecimentoJurosObra.ColumnNames.DescMotivo_lmr) Then
                        jc = _clause.JoinConditions(_LogMotivoReconhecimentoJurosObra.ColumnNames.DescMotivo_lmr)
                    Else
                        jc = New JoinCondition(_LogMotivoReconhecimentoJurosObra.ColumnNames.DescMotivo_lmr, Parameters.DescMotivo_lmr, "", WhereParameter.Operand.Equal, False, Nothing, "LogMotivoReconhecimentoJurosObra")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Join list handed to the query by the Joins property. The indexer wraps the stored
    ''' JoinParameter for a given alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Creates a new JoinClause wrapper on each lookup and returns Nothing for an unknown
        ''' alias, so callers must check the result before use.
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

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Creates the proxy on first access and passes it to Query.SetJoins at that moment only; later
    ''' reads return the same registered proxy.
    ''' </summary>
    Public ReadOnly Property [Joins]() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created lazily so that every use of Where on one entity shares one WhereClause and its
    ''' parameter caches.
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
    ''' Lazily created like Where, so the aggregate caches are shared across reads.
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
    ''' Builds the INSERT from the same parameter list the command carries, so column order and
    ''' placeholder order always match the order in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim argumentos As New StringBuilder
        Dim param As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' Each parameter adds "[name]," and "?," to the two lists; the trailing comma is cut off
        ' by the ToString(0, Length - 1) calls below.
        For Each p As Parameter In cmd.Parameters
            argumentos.Append("[")
            argumentos.Append(p.Name.Replace("@", ""))
            argumentos.Append("],")
            param.Append("?,")
        Next p
        ' With both parameters this gives "INSERT INTO [LogMotivoReconhecimentoJurosObra]
        ' ([CodMotivo_lmr],[DescMotivo_lmr]) VALUES (?,?)". An empty parameter list would make
        ' Length - 1 negative, but CreateParameters always appends two.
        cmd.CommandText = _
            String.Format( _
              "INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
              Me.QuerySource, _
              argumentos.ToString(0, argumentos.Length - 1), _
              param.ToString(0, param.Length - 1) _
              )
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same two parameters as the insert, and the SQL text comes from the base
    ''' GetSQLUpdate for that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the delete matches by CodMotivo_lmr alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim where As New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodMotivo_lmr)
        ' As in LoadByPrimaryKey, the declaration text for the parameters comes first and the
        ' DELETE with the base key condition is appended after it.
        cmd.CommandText = (UAUADODBUtil.CriaDeclaracaoParametros(cmd))
        With cmd
            .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        End With
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the order key first, then description; GetInsertCommand's column list and placeholders
    ''' follow this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.CodMotivo_lmr)
        cmd.Parameters.Append(Parameters.DescMotivo_lmr)
    End Sub

    ''' <summary>
    ''' Compile-time column-name constants used as keys by the fields, filters and join lookups.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const CodMotivo_lmr As String = "CodMotivo_lmr"
        Public Const DescMotivo_lmr As String = "DescMotivo_lmr"
        Public Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' Exposes the same column names as instance properties, returning the same text as the
    ''' ColumnNames constants; ColumnNamesCOM hands out an instance.
    ''' </summary>
    <ComClass()> _
    Public Class LogMotivoReconhecimentoJurosObraColumnNames

        Public ReadOnly Property CodMotivo_lmr() As String
            Get
                Return "CodMotivo_lmr"
            End Get
        End Property
        Public ReadOnly Property DescMotivo_lmr() As String
            Get
                Return "DescMotivo_lmr"
            End Get
        End Property


    End Class
    ''' <summary>
    ''' The single key column. The base key conditions used by LoadByPrimaryKey and the delete
    ''' command are built from this name.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodMotivo_lmr"}
    End Function

    ''' <summary>
    ''' Moves the current row to a zero-based position by rewinding and stepping forward. With
    ''' Index 3 there are three MoveNext calls, so the fourth row becomes current. An Index of
    ''' RowCount or more steps to the last row. Zero or a negative value leaves the first row
    ''' current.
    ''' </summary>
    Sub Item(ByVal Index As Integer)
        ' With no rows, an Index of 0 or more takes this branch; the loop runs from 0 to -2, so
        ' nothing moves and only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub ' Proc

    ''' <summary>
    ''' The only check is the non-null test. The bare Throw rethrows the same exception with its
    ''' stack unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLogMotivoReconhecimentoJurosObraInfo As LogMotivoReconhecimentoJurosObraInfo)
        Try

            ValidaDadosNotNull(objLogMotivoReconhecimentoJurosObraInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodMotivo_lmr As Short)

    End Sub

    ''' <summary>
    ''' Collects the names of missing values as a comma-terminated list, for example
    ''' "DescMotivo_lmr,", and throws ExceptionValoresInvalidos once with that list. DescMotivo_lmr
    ''' is the only value tested.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objLogMotivoReconhecimentoJurosObraInfo As LogMotivoReconhecimentoJurosObraInfo)
        Dim MSG2 As String = ""
        Try

            If objLogMotivoReconhecimentoJurosObraInfo.DescMotivo_lmr Is Nothing Then
                MSG2 += "DescMotivo_lmr,"
            End If

            If MSG2 <> "" Then
                Throw New ExceptionValoresInvalidos("", MSG2)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like an upsert on the loaded rows. If a row with the same key is found it becomes
    ''' current and is overwritten; otherwise a new row is added before the values are copied.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLogMotivoReconhecimentoJurosObraInfo As LogMotivoReconhecimentoJurosObraInfo)
        Try
            ValidaDados(objLogMotivoReconhecimentoJurosObraInfo)
            ' RowCount is an Integer used as a Boolean here: any nonzero count searches first, and
            ' zero goes straight to adding a row.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objLogMotivoReconhecimentoJurosObraInfo)
                ' EOF after FindByPrimaryKey means no row with that key was found, so a new row is
                ' needed.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments go to whichever row is current, either the found row or the one
            ' just added.
            Me.CodMotivo_lmr = objLogMotivoReconhecimentoJurosObraInfo.CodMotivo_lmr
            Me.DescMotivo_lmr = objLogMotivoReconhecimentoJurosObraInfo.DescMotivo_lmr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so a null description never reaches the database
    ''' call.
    ''' </summary>
    Public Sub Insert(ByVal objLogMotivoReconhecimentoJurosObraInfo As LogMotivoReconhecimentoJurosObraInfo)
        Try
            ValidaDados(objLogMotivoReconhecimentoJurosObraInfo)
            MyBase.Insert(objLogMotivoReconhecimentoJurosObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same validation as Insert, then passes the object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objLogMotivoReconhecimentoJurosObraInfo As LogMotivoReconhecimentoJurosObraInfo)
        Try
            ValidaDados(objLogMotivoReconhecimentoJurosObraInfo)
            MyBase.Alter(objLogMotivoReconhecimentoJurosObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object that carries only the key and passes it to the Info overload. The
    ''' description stays unset, which is accepted because deletes skip ValidaDados.
    ''' </summary>
    Public Sub Delete(ByVal CodMotivo_lmr As Short)
        Try
            ValidaDELETE(CodMotivo_lmr)
            Dim objLogMotivoReconhecimentoJurosObraInfo As New LogMotivoReconhecimentoJurosObraInfo
            objLogMotivoReconhecimentoJurosObraInfo.CodMotivo_lmr = CodMotivo_lmr
            Me.Delete(objLogMotivoReconhecimentoJurosObraInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first; then, if rows are loaded, removes the matching row
    ''' from the local set so the view no longer shows it.
    ''' </summary>
    Public Sub Delete(ByVal objLogMotivoReconhecimentoJurosObraInfo As LogMotivoReconhecimentoJurosObraInfo)
        Dim objLogMotivoReconhecimentoJurosObraInfoAux As New LogMotivoReconhecimentoJurosObra
        Try
            ValidaDELETE(objLogMotivoReconhecimentoJurosObraInfo.CodMotivo_lmr)
            MyBase.Delete(objLogMotivoReconhecimentoJurosObraInfo)
            If Me.RowCount Then
                ' The key lookup below moves the view's current row, as the EOF check after it
                ' shows, so the lookup sits between ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim LogMotivoReconhecimentoJurosObra As New LogMotivoReconhecimentoJurosObraInfo
                LogMotivoReconhecimentoJurosObra.CodMotivo_lmr = objLogMotivoReconhecimentoJurosObraInfo.CodMotivo_lmr
                MyBase.FindByPrimaryKey(LogMotivoReconhecimentoJurosObra)
                If Not Me.DefaultView.EOF Then
                    ' Only the current row, the one just found, is deleted from the view and has
                    ' its change accepted; other pending changes are not affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Never returns Nothing: the values are copied only when the view is positioned on a row, and
    ''' otherwise a new Info object with no values set is returned.
    ''' </summary>
    Public Function GetInfoData() As LogMotivoReconhecimentoJurosObraInfo
        Dim LogMotivoReconhecimentoJurosObra As New LogMotivoReconhecimentoJurosObraInfo
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            LogMotivoReconhecimentoJurosObra.CodMotivo_lmr = Me.CodMotivo_lmr
            LogMotivoReconhecimentoJurosObra.DescMotivo_lmr = Me.DescMotivo_lmr
        End If
        Return LogMotivoReconhecimentoJurosObra
    End Function
End Class ' Class 
