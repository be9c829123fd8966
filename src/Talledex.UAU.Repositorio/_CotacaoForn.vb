' Maps the CotacaoForn table, with its columns Empresa_cotForn, NumCot_cotForn, CodForn_cotForn
' and StatusWeb_cotForn, onto an entity built on SqlClientEntity and backed by an ADO recordset.
' The constructor sets QuerySource, and every SELECT, INSERT, DELETE and query-builder call here
' uses it as the table name. Typed and string properties read and write the current row.
' WhereClause, AggregateClause and JoinClause register conditions with the base Query object, and
' the Get*Command overrides supply ADO commands built from the Parameters class. AddNew, Insert,
' Alter and Delete take a CotacaoFornInfo object, and GetInfoData copies the current row back into
' one.
#Region "Imports region"
Imports System
Imports System.Data
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery


Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
#End Region


''/ <summary>
''/ This class is the base class for CotacaoForn class.
''/ This is an abstract class and should not be instantiated.
''/ </summary>

Public MustInherit Class _CotacaoForn
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Created on first use by the Where property, so one WhereClause and its cached parameters
    ''' live for the whole life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Returns the same WhereClause on every call, so conditions set through it build up on this
    ''' entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Lazily created like Where. The single AggregateClause keeps its cached AggregateParameters
    ''' until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property [Aggregate]() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "QuerySource"

    ''' <summary>
    ''' QuerySource is set here, before any load or command is built, because LoadAll,
    ''' LoadByPrimaryKey, the command builders and the where parameters all read it as the table
    ''' name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CotacaoForn"
    End Sub

#End Region

#Region "Methods"

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub



    ''' <summary>
    ''' Loads every row of the table with no parameters, since the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        Dim sqlText As String = "SELECT * FROM " + Me.QuerySource

        Return MyBase.LoadFromSql(sqlText, parameters)
    End Function


    ''' <summary>
    ''' The three arguments are the composite key. The WHERE text itself comes from
    ''' GetWherePrimaryKey, and the values travel in the ListDictionary keyed by the Parameter
    ''' objects.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodForn_cotForn As Integer, ByVal Empresa_cotForn As Short, ByVal NumCot_cotForn As Integer) As Boolean

        Dim parameters As New ListDictionary
        Dim where As String = ""
        ' Parameters are added in the order Empresa, NumCot, CodForn. GetPrimaryKeyFields lists
        ' the same key in the order CodForn, Empresa, NumCot.
        parameters.Add(_CotacaoForn.Parameters.Empresa_cotForn, Empresa_cotForn)
        parameters.Add(_CotacaoForn.Parameters.NumCot_cotForn, NumCot_cotForn)
        parameters.Add(_CotacaoForn.Parameters.CodForn_cotForn, CodForn_cotForn)
        ' The command text starts with whatever CriaDeclaracaoParametros builds from the parameter
        ' list, and the SELECT is appended after it.
        Dim sqlText As String = CriaDeclaracaoParametros(parameters)
        sqlText = sqlText & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

        where = MyBase.GetWherePrimaryKey
        sqlText += where
        Return MyBase.LoadFromSql(sqlText, parameters)
    End Function


#End Region

#Region "Class Property Declarations"
    ''' <summary>
    ''' Cache for the COM-visible column-name wrapper, created on the first ColumnNamesCOM call.
    ''' </summary>
    Private mz As CotacaoFornColumnNames

    ''' <summary>
    ''' Gives COM callers, which cannot reach the shared constants of ColumnNames, an instance whose
    ''' properties return those same constant strings.
    ''' </summary>
    Public Function ColumnNamesCOM() As CotacaoFornColumnNames
        If mz Is Nothing Then
            mz = New CotacaoFornColumnNames()
        End If
        Return mz
    End Function

    ''' <summary>
    ''' Reads and writes the current row's column through GetField, which receives both the MyFields
    ''' slot and the column name. The other three typed properties follow the same pattern with
    ''' their own Get/Set type.
    ''' </summary>
    Public Overridable Property Empresa_cotForn As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cotForn, ColumnNames.Empresa_cotForn))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cotForn, ColumnNames.Empresa_cotForn), value)
        End Set
    End Property

    Public Overridable Property NumCot_cotForn As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_cotForn, ColumnNames.NumCot_cotForn))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_cotForn, ColumnNames.NumCot_cotForn), value)
        End Set
    End Property

    Public Overridable Property CodForn_cotForn As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_cotForn, ColumnNames.CodForn_cotForn))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodForn_cotForn, ColumnNames.CodForn_cotForn), value)
        End Set
    End Property

    Public Overridable Property StatusWeb_cotForn As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.StatusWeb_cotForn, ColumnNames.StatusWeb_cotForn))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.StatusWeb_cotForn, ColumnNames.StatusWeb_cotForn), value)
        End Set
    End Property

#Region "String Property Declarations"
    ''' <summary>
    ''' String view of Empresa_cotForn. A null column reads as an empty string, and an empty string
    ''' writes a null. The other s_ properties follow the same rule for their columns.
    ''' </summary>
    Public Overridable Property s_Empresa_cotForn As String
        Get

            ' The null test goes by column name, so a null column returns String.Empty before any
            ' conversion is attempted.
            If (MyBase.IsColumnNull(_CotacaoForn.ColumnNames.Empresa_cotForn) = True) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cotForn, ColumnNames.Empresa_cotForn))
            End If

        End Get
        Set(value As String)

            ' Only an exact empty string sets the column to null. Any other text is converted and
            ' stored.
            If (String.Empty = value) Then
                MyBase.SetColumnNull(_CotacaoForn.ColumnNames.Empresa_cotForn)
            Else
                ' The text is converted by SetShortAsString and then stored through the typed
                ' property, so it goes through the same GetField/SetShort path as a direct numeric
                ' assignment.
                Me.Empresa_cotForn = MyBase.SetShortAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_NumCot_cotForn As String
        Get

            If (MyBase.IsColumnNull(_CotacaoForn.ColumnNames.NumCot_cotForn) = True) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_cotForn, ColumnNames.NumCot_cotForn))
            End If

        End Get
        Set(value As String)

            If (String.Empty = value) Then
                MyBase.SetColumnNull(_CotacaoForn.ColumnNames.NumCot_cotForn)
            Else
                Me.NumCot_cotForn = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_CodForn_cotForn As String
        Get

            If (MyBase.IsColumnNull(_CotacaoForn.ColumnNames.CodForn_cotForn) = True) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_cotForn, ColumnNames.CodForn_cotForn))
            End If

        End Get
        Set(value As String)

            If (String.Empty = value) Then
                MyBase.SetColumnNull(_CotacaoForn.ColumnNames.CodForn_cotForn)
            Else
                Me.CodForn_cotForn = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_StatusWeb_cotForn As String
        Get

            If (MyBase.IsColumnNull(_CotacaoForn.ColumnNames.StatusWeb_cotForn) = True) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusWeb_cotForn, ColumnNames.StatusWeb_cotForn))
            End If

        End Get
        Set(value As String)

            If (String.Empty = value) Then
                MyBase.SetColumnNull(_CotacaoForn.ColumnNames.StatusWeb_cotForn)
            Else
                Me.StatusWeb_cotForn = MyBase.SetByteAsString(value)
            End If

        End Set
    End Property


#End Region

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions for this entity's query. Each column property caches the
    ''' WhereParameter it first registers, so repeated reads of, for example, Where.CodForn_cotForn
    ''' do not add duplicate conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' On first access, TearOff creates and registers the parameter. Later accesses return the
        ''' cached one, which the caller then fills with a value.
        ''' </summary>
        Public ReadOnly Property Empresa_cotForn() As WhereParameter
            Get
                If _Empresa_cotForn_W Is Nothing Then
                    _Empresa_cotForn_W = TearOff.Empresa_cotForn
                End If
                Return _Empresa_cotForn_W
            End Get
        End Property

        Public ReadOnly Property NumCot_cotForn() As WhereParameter
            Get
                If _NumCot_cotForn_W Is Nothing Then
                    _NumCot_cotForn_W = TearOff.NumCot_cotForn
                End If
                Return _NumCot_cotForn_W
            End Get
        End Property

        Public ReadOnly Property CodForn_cotForn() As WhereParameter
            Get
                If _CodForn_cotForn_W Is Nothing Then
                    _CodForn_cotForn_W = TearOff.CodForn_cotForn
                End If
                Return _CodForn_cotForn_W
            End Get
        End Property

        Public ReadOnly Property StatusWeb_cotForn() As WhereParameter
            Get
                If _StatusWeb_cotForn_W Is Nothing Then
                    _StatusWeb_cotForn_W = TearOff.StatusWeb_cotForn
                End If
                Return _StatusWeb_cotForn_W
            End Get
        End Property

        ''' <summary>
        ''' These caches are what keep one registered condition per column. They are cleared only by
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_cotForn_W As WhereParameter = Nothing
        Private _NumCot_cotForn_W As WhereParameter = Nothing
        Private _CodForn_cotForn_W As WhereParameter = Nothing
        Private _StatusWeb_cotForn_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the per-column caches and flushes the Query's where parameters together, so the
        ''' next property access registers a fresh condition instead of returning one that was
        ''' flushed.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cotForn_W = Nothing
            _NumCot_cotForn_W = Nothing
            _CodForn_cotForn_W = Nothing
            _StatusWeb_cotForn_W = Nothing
            ' The entity's Query is flushed as well as the local caches. Clearing only the caches
            ' would leave the old conditions in the query while new ones were added on top.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Unlike WhereClause, every property read here creates and registers a new WhereParameter.
        ''' Two reads of the same property therefore add two conditions to the query.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Builds an Equal condition from the column name and its Parameter, registers it under
            ''' the entity's QuerySource, and returns it for the caller to set its value.
            ''' </summary>
            Public ReadOnly Property Empresa_cotForn() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cotForn, Parameters.Empresa_cotForn, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property
                    ' changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(CType((Me._clause._entity.QuerySource), String), where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_cotForn() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_cotForn, Parameters.NumCot_cotForn, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(CType((Me._clause._entity.QuerySource), String), where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_cotForn() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_cotForn, Parameters.CodForn_cotForn, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(CType((Me._clause._entity.QuerySource), String), where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusWeb_cotForn() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusWeb_cotForn, Parameters.StatusWeb_cotForn, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(CType((Me._clause._entity.QuerySource), String), where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching scheme as WhereClause, but for aggregate columns. One AggregateParameter per
    ''' column is registered with the Query until AggregateClauseReset is called.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the aggregate through TearOff, and later reads reuse it.
        ''' </summary>
        Public ReadOnly Property Empresa_cotForn() As AggregateParameter
            Get
                If _Empresa_cotForn_W Is Nothing Then
                    _Empresa_cotForn_W = TearOff.Empresa_cotForn
                End If
                Return _Empresa_cotForn_W
            End Get
        End Property

        Public ReadOnly Property NumCot_cotForn() As AggregateParameter
            Get
                If _NumCot_cotForn_W Is Nothing Then
                    _NumCot_cotForn_W = TearOff.NumCot_cotForn
                End If
                Return _NumCot_cotForn_W
            End Get
        End Property

        Public ReadOnly Property CodForn_cotForn() As AggregateParameter
            Get
                If _CodForn_cotForn_W Is Nothing Then
                    _CodForn_cotForn_W = TearOff.CodForn_cotForn
                End If
                Return _CodForn_cotForn_W
            End Get
        End Property

        Public ReadOnly Property StatusWeb_cotForn() As AggregateParameter
            Get
                If _StatusWeb_cotForn_W Is Nothing Then
                    _StatusWeb_cotForn_W = TearOff.StatusWeb_cotForn
                End If
                Return _StatusWeb_cotForn_W
            End Get
        End Property

        Private _Empresa_cotForn_W As AggregateParameter = Nothing
        Private _NumCot_cotForn_W As AggregateParameter = Nothing
        Private _CodForn_cotForn_W As AggregateParameter = Nothing
        Private _StatusWeb_cotForn_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached aggregates and flushes them from the Query, keeping the two in step in
        ''' the same way as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_cotForn_W = Nothing
            _NumCot_cotForn_W = Nothing
            _CodForn_cotForn_W = Nothing
            _StatusWeb_cotForn_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each property read creates a new AggregateParameter and adds it to the Query. Repeated
        ''' reads through TearOff add repeated aggregates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' The aggregate is built from the column name and its Parameter only. No table name is
            ''' passed, unlike the where parameters.
            ''' </summary>
            Public ReadOnly Property Empresa_cotForn() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cotForn, Parameters.Empresa_cotForn)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_cotForn() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_cotForn, Parameters.NumCot_cotForn)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_cotForn() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_cotForn, Parameters.CodForn_cotForn)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusWeb_cotForn() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusWeb_cotForn, Parameters.StatusWeb_cotForn)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

    End Class

#End Region

#Region "Update Methods"

    ''' <summary>
    ''' Builds a positional INSERT covering all four columns, taken from the parameters
    ''' CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim columns As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameter list is filled first, because the column list and the placeholders below
        ' are generated from it in the same order, and ADO binds "?" placeholders by position.
        Me.CreateParameters(cmd)

        ' One bracketed column and one "?" are produced per parameter, followed by a comma that
        ' the Format call below trims off.
        For Each prm As Parameter In cmd.Parameters

            columns.Append("[")
            ' The column name is the parameter name without its "@". For example,
            ' "@NumCot_cotForn" becomes "[NumCot_cotForn],".
            columns.Append(prm.Name.Replace("@", ""))
            columns.Append("],")

            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With four parameters the result is
        ' INSERT INTO [CotacaoForn]
        ' ([Empresa_cotForn],[NumCot_cotForn],[CodForn_cotForn],[StatusWeb_cotForn]) VALUES
        ' (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters as the insert, but the statement text comes from GetSQLUpdate
    ''' in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim SQL As String
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The SQL is generated from the parameter collection, so the collection must already be
        ' filled before this call.
        SQL = MyBase.GetSQLUpdate(cmd.Parameters)

        cmd.CommandText = SQL

        Return cmd
    End Function


    ''' <summary>
    ''' Deletes by the composite key only. StatusWeb_cotForn is not part of this command.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim SQL, where As String
        Dim cmd As Command

        Dim sqlcolumns As StringBuilder = New StringBuilder()
        cmd = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the three key parameters are appended, in the order Empresa, NumCot, CodForn,
        ' matching LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.Empresa_cotForn)
        cmd.Parameters.Append(Parameters.NumCot_cotForn)
        cmd.Parameters.Append(Parameters.CodForn_cotForn)
        ' The command text starts with what CriaDeclaracaoParametros builds from these parameters.
        ' The DELETE statement is appended to it below.
        cmd.CommandText = CriaDeclaracaoParametros(cmd)

        where = MyBase.GetWherePrimaryKey


        ' Appended with &= so the text already built from the parameters stays in front of the
        ' DELETE.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & where

        Return cmd
    End Function


    ''' <summary>
    ''' Fixes the column order used by the insert and update commands: Empresa, NumCot, CodForn,
    ''' StatusWeb.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_cotForn)
        cmd.Parameters.Append(Parameters.NumCot_cotForn)
        cmd.Parameters.Append(Parameters.CodForn_cotForn)
        cmd.Parameters.Append(Parameters.StatusWeb_cotForn)
    End Sub

    ''' <summary>
    ''' Names the three key columns. The base class uses this list, for example when it builds the
    ''' key condition through GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodForn_cotForn", "Empresa_cotForn", "NumCot_cotForn"}
    End Function
#End Region
    'Item - ADO Recordset

    'usado na carga
    Public Sub Item(Index As Integer)

        ' An index past the end moves to the last row. For example, with RowCount 5 and Index 7,
        ' the cursor rewinds and calls MoveNext 4 times, ending on the fifth row.
        If Index >= Me.RowCount Then

            Dim i As Integer
            Me.Rewind()
            ' The loop runs RowCount - 1 times. With one row it runs zero times and the cursor
            ' stays on that row.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf Index <= 0 Then

            ' Zero and negative indexes both land on the first row.
            Me.Rewind()

        Else

            Me.Rewind()
            ' MoveNext runs Index times from the start. For example, Index 2 gives two moves and
            ' ends on the third row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next

        End If

    End Sub

    ''' <summary>
    ''' Created and registered with the Query on the first Joins access.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter and adds join conditions to it, keyed by column text. A second
    ''' request for a key that is already present returns the stored condition instead of adding a
    ''' new one.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_cotForn_J = Nothing
            _NumCot_cotForn_J = Nothing
            _CodForn_cotForn_J = Nothing
            _StatusWeb_cotForn_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds, or returns the existing, condition for a column of this entity or of another
        ''' joined table. Operand defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
            ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim JoinCond As JoinCondition
            Dim _info As String
            ' With no source clause, the key is the bare column name. For example,
            ' "@CodForn_cotForn" becomes "CodForn_cotForn".
            If FromJoinClause Is Nothing Then
                _info = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's alias. For example,
                ' alias "F" and "@CodForn_cotForn" give "[F].[CodForn_cotForn]".
                _info = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The existence check on the key makes repeated calls idempotent: the same
            ' JoinCondition object comes back every time.
            If _joinparameter.JoinConditions.ContainsKey(_info) Then
                JoinCond = _joinparameter.JoinConditions(_info)
            Else
                ' The new condition carries no table name (Nothing). The TearOff properties below
                ' pass "CotacaoForn" instead.
                JoinCond = New JoinCondition(_info, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. Because JoinsProxy returns a new JoinClause on every
        ''' lookup, this cache lasts only as long as that wrapper, while the JoinConditions
        ''' dictionary still prevents duplicates.
        ''' </summary>
        Public ReadOnly Property Empresa_cotForn() As JoinCondition
            Get
                If _Empresa_cotForn_J Is Nothing Then
                    _Empresa_cotForn_J = TearOff.Empresa_cotForn
                End If
                Return _Empresa_cotForn_J
            End Get
        End Property

        Public ReadOnly Property NumCot_cotForn() As JoinCondition
            Get
                If _NumCot_cotForn_J Is Nothing Then
                    _NumCot_cotForn_J = TearOff.NumCot_cotForn
                End If
                Return _NumCot_cotForn_J
            End Get
        End Property

        Public ReadOnly Property CodForn_cotForn() As JoinCondition
            Get
                If _CodForn_cotForn_J Is Nothing Then
                    _CodForn_cotForn_J = TearOff.CodForn_cotForn
                End If
                Return _CodForn_cotForn_J
            End Get
        End Property

        Public ReadOnly Property StatusWeb_cotForn() As JoinCondition
            Get
                If _StatusWeb_cotForn_J Is Nothing Then
                    _StatusWeb_cotForn_J = TearOff.StatusWeb_cotForn
                End If
                Return _StatusWeb_cotForn_J
            End Get
        End Property

        Private _Empresa_cotForn_J As JoinCondition = Nothing
        Private _NumCot_cotForn_J As JoinCondition = Nothing
        Private _CodForn_cotForn_J As JoinCondition = Nothing
        Private _StatusWeb_cotForn_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition stored under its column name in the JoinParameter,
        ''' adding it first if it is absent.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up by column name, so it shares entries with AddJoinCondition calls that had
            ''' no source clause, since those use the same bare name as the key.
            ''' </summary>
            Public ReadOnly Property Empresa_cotForn() As JoinCondition
                Get
                    If Not (_clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cotForn)) Then
                        ' The last argument ties the condition to the CotacaoForn table.
                        Dim joinC As JoinCondition = New JoinCondition(ColumnNames.Empresa_cotForn, _CotacaoForn.Parameters.Empresa_cotForn, "", WhereParameter.Operand.Equal, False, Nothing, "CotacaoForn")
                        _clause.AddJoinCondition(joinC)

                        Return joinC
                    Else
                        Return _clause.JoinConditions(ColumnNames.Empresa_cotForn)
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCot_cotForn() As JoinCondition
                Get
                    If Not (_clause.JoinConditions.ContainsKey(ColumnNames.NumCot_cotForn)) Then
                        Dim joinC As JoinCondition = New JoinCondition(ColumnNames.NumCot_cotForn, _CotacaoForn.Parameters.NumCot_cotForn, "", WhereParameter.Operand.Equal, False, Nothing, "CotacaoForn")
                        _clause.AddJoinCondition(joinC)

                        Return joinC
                    Else
                        Return _clause.JoinConditions(ColumnNames.NumCot_cotForn)
                    End If
                End Get
            End Property

            Public ReadOnly Property CodForn_cotForn() As JoinCondition
                Get
                    If Not (_clause.JoinConditions.ContainsKey(ColumnNames.CodForn_cotForn)) Then
                        Dim joinC As JoinCondition = New JoinCondition(ColumnNames.CodForn_cotForn, _CotacaoForn.Parameters.CodForn_cotForn, "", WhereParameter.Operand.Equal, False, Nothing, "CotacaoForn")
                        _clause.AddJoinCondition(joinC)

                        Return joinC
                    Else
                        Return _clause.JoinConditions(ColumnNames.CodForn_cotForn)
                    End If
                End Get
            End Property

            Public ReadOnly Property StatusWeb_cotForn() As JoinCondition
                Get
                    If Not (_clause.JoinConditions.ContainsKey(ColumnNames.StatusWeb_cotForn)) Then
                        Dim joinC As JoinCondition = New JoinCondition(ColumnNames.StatusWeb_cotForn, _CotacaoForn.Parameters.StatusWeb_cotForn, "", WhereParameter.Operand.Equal, False, Nothing, "CotacaoForn")
                        _clause.AddJoinCondition(joinC)

                        Return joinC
                    Else
                        Return _clause.JoinConditions(ColumnNames.StatusWeb_cotForn)
                    End If
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class


    ''' <summary>
    ''' A join list whose string indexer hands out JoinClause wrappers instead of raw
    ''' JoinParameters.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy : Inherits ListJoinsParameter


        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check the result
        ''' before using it.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on each lookup around the stored JoinParameter.
                    ' Conditions are kept in that JoinParameter, not in the wrapper.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The single JoinsProxy is created and passed to Query.SetJoins only once, so every later
    ''' access works on the list the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration must happen at creation. Otherwise joins added through this proxy
                ' would not be part of the query.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "Validar dados entrada"

    ''' <summary>
    ''' Runs the null checks for an info object. Exceptions pass to the caller unchanged, because
    ''' Throw rethrows them.
    ''' </summary>
    Private Sub ValidaDados(objCotacaoFornInfo As CotacaoFornInfo)
        Try

            ValidaDadosNotNull(objCotacaoFornInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(CodForn_cotForn As Integer, Empresa_cotForn As Short, NumCot_cotForn As Integer)

        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDadosNotNull(objCotacaoFornInfo As CotacaoFornInfo)

        Dim _NomeInsitutoPesquisa As String = ""

        Try
            If _NomeInsitutoPesquisa <> "" Then
                Throw New ExceptionValoresInvalidos("", _NomeInsitutoPesquisa)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region



#Region "AddNew, Insert, Update, Delete, Save e GetCurrentInfo"

    ''' <summary>
    ''' Writes the info object into the recordset. If a row with the same key is found among the
    ''' loaded rows, that row is overwritten; otherwise a new row is added first.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCotacaoFornInfo As CotacaoFornInfo)
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        Try
            ValidaDados(objCotacaoFornInfo)
            Dim _find As Boolean

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
                _find = MyBase.FindByPrimaryKey(objCotacaoFornInfo)
                ' EOF after the key search means no matching row was found, and only then is a new
                ' row added. When a match is found, the cursor stays on it and its fields are
                ' replaced below.
                If Me.DefaultView.EOF Then
                    'não existe
                    MyBase.AddNew()

                End If
            Else
                'não existe nada no recordset
                MyBase.AddNew()

            End If

            ' All four columns are assigned, including the key columns, on either the new row or
            ' the found row.
            With Me

                .Empresa_cotForn = objCotacaoFornInfo.Empresa_cotForn
                .NumCot_cotForn = objCotacaoFornInfo.NumCot_cotForn
                .CodForn_cotForn = objCotacaoFornInfo.CodForn_cotForn
                .StatusWeb_cotForn = objCotacaoFornInfo.StatusWeb_cotForn

            End With

        Catch ex As Exception
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
            Throw
        End Try
    End Sub

    '###################################################################################################################
    Public Sub Insert(ByVal objCotacaoFornInfo As CotacaoFornInfo)

        Try
            ValidaDados(objCotacaoFornInfo)

            MyBase.Insert(objCotacaoFornInfo)

        Catch ex As Exception

            Throw 'Tratamento centralizado
        End Try

    End Sub
    '###################################################################################################################


    Public Sub Alter(ByVal objCotacaoFornInfo As CotacaoFornInfo)

        Try

            ValidaDados(objCotacaoFornInfo)
            'Metodo UpDate chama GetUpdateCommand para realizar segundo with primary key
            'que é associada automaticamente pela estrutura inferior via where Clause 

            MyBase.Alter(objCotacaoFornInfo)

        Catch ex As Exception

            Throw 'Tratamento centralizado
        End Try


    End Sub

    ''' <summary>
    ''' Builds an info object from the three key values and calls the info overload.
    ''' StatusWeb_cotForn is left at its default because the delete uses the key only.
    ''' </summary>
    Public Sub Delete(ByVal CodForn_cotForn As Integer, ByVal Empresa_cotForn As Short, ByVal NumCot_cotForn As Integer)

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        Try

            ValidaDELETE(CodForn_cotForn, Empresa_cotForn, NumCot_cotForn)

            ' The info overload is what both deletes the database row and removes it from the
            ' loaded recordset.
            Dim objCotacaoFornInfo As New CotacaoFornInfo

            objCotacaoFornInfo.Empresa_cotForn = Empresa_cotForn
            objCotacaoFornInfo.NumCot_cotForn = NumCot_cotForn
            objCotacaoFornInfo.CodForn_cotForn = CodForn_cotForn

            ' Me.Delete resolves to the CotacaoFornInfo overload below, not to the base method.
            Me.Delete(objCotacaoFornInfo)

        Catch ex As Exception
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
            Throw 'Tratamento centralizado
        End Try
#Enable Warning BC42105 ' Function doesn't return a value on all code paths


    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the loaded recordset so
    ''' the rows in memory match the table.
    ''' </summary>
    Public Sub Delete(ByVal objCotacaoFornInfo As CotacaoFornInfo)
        Dim obj As New CotacaoForn
        Try

            ValidaDELETE(objCotacaoFornInfo.CodForn_cotForn, objCotacaoFornInfo.Empresa_cotForn, objCotacaoFornInfo.NumCot_cotForn)

            ' The base delete runs first. The local row is removed only if this call does not
            ' throw.
            MyBase.Delete(objCotacaoFornInfo)

            ' Skipped when nothing is loaded, because there is no local row to remove.
            If Me.RowCount <> 0 Then

                ' The current position and filter are stored before the search moves the cursor,
                ' and are restored after the row is removed.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim _find As Boolean
                Dim objInfo As New CotacaoFornInfo

                With objInfo
                    .Empresa_cotForn = objCotacaoFornInfo.Empresa_cotForn
                    .NumCot_cotForn = objCotacaoFornInfo.NumCot_cotForn
                    .CodForn_cotForn = objCotacaoFornInfo.CodForn_cotForn
                End With

                ' A new info object holding only the three key columns is used for the search.
                _find = MyBase.FindByPrimaryKey(objInfo)

                ' Not EOF means the row was found. Only then is that one current row deleted, and
                ' the change is accepted so it is not sent again as a pending change.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, returning the cursor and filter to their
                ' saved state.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw 'Tratamento centralizado
        End Try

    End Sub


    Public Function GetInfoData() As CotacaoFornInfo
        Dim objCotacaoFornInfo As New CotacaoFornInfo

        ' A new, empty info object is returned when the view is at EOF or at BOF, as it is
        ' with no current row. When a row is current, its fields are copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            With objCotacaoFornInfo
                .Empresa_cotForn = Empresa_cotForn
                .NumCot_cotForn = NumCot_cotForn
                .CodForn_cotForn = CodForn_cotForn

                .StatusWeb_cotForn = StatusWeb_cotForn
            End With
        End If

        Return objCotacaoFornInfo
    End Function

#End Region


#Region "Parameters"
    ''' <summary>
    ''' Shared factories for the four column parameters. Each access calls CriaADODBAParameter with
    ''' the "@" name, the SQL type and a size of 0. The insert and join code remove the "@" to get
    ''' the column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_cotForn() As Parameter
            Get
                ' SmallInt matches the Short type of Empresa_cotForn. The other parameters pair
                ' Int with Integer and TinyInt with Byte in the same way.
                Return CriaADODBAParameter("@Empresa_cotForn", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCot_cotForn() As Parameter
            Get
                Return CriaADODBAParameter("@NumCot_cotForn", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodForn_cotForn() As Parameter
            Get
                Return CriaADODBAParameter("@CodForn_cotForn", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusWeb_cotForn() As Parameter
            Get
                Return CriaADODBAParameter("@StatusWeb_cotForn", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-exposed instance version of ColumnNames, reached through ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class CotacaoFornColumnNames
        Public ReadOnly Property Empresa_cotForn() As String
            Get
                Return _CotacaoForn.ColumnNames.Empresa_cotForn
            End Get
        End Property
        Public ReadOnly Property NumCot_cotForn() As String
            Get
                Return _CotacaoForn.ColumnNames.NumCot_cotForn
            End Get
        End Property
        Public ReadOnly Property CodForn_cotForn() As String
            Get
                Return _CotacaoForn.ColumnNames.CodForn_cotForn
            End Get
        End Property
        Public ReadOnly Property StatusWeb_cotForn() As String
            Get
                Return _CotacaoForn.ColumnNames.StatusWeb_cotForn
            End Get
        End Property

    End Class
    ''' <summary>
    ''' The column-name constants used by the properties, the where, aggregate and join builders,
    ''' and the null checks.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Empresa_cotForn As String = "Empresa_cotForn"
        Public Const NumCot_cotForn As String = "NumCot_cotForn"
        Public Const CodForn_cotForn As String = "CodForn_cotForn"
        Public Const StatusWeb_cotForn As String = "StatusWeb_cotForn"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' One Field property per column, passed to GetField with the column name by each typed
    ''' property.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_cotForn As Field
        Public Property NumCot_cotForn As Field
        Public Property CodForn_cotForn As Field
        Public Property StatusWeb_cotForn As Field
    End Class
#End Region

End Class
