' Maps the LogBairro table to an entity built on SqlClientEntity, with three integer columns of
' which NumBrr_logBrr and NumLogr_logBrr form the primary key. Callers load rows with LoadAll or
' LoadByPrimaryKey, move the cursor with Item, and read the current row through the typed
' properties, the s_ string properties or GetInfoData. Writes go through AddNew, Insert, Alter and
' Delete, which take a LogBairroInfo, run validation and then pass to the base class, which asks
' for commands through the overridden Get*Command methods. QuerySource, set in the constructor,
' names the table in every SQL string built here and in every where registration. Where, Aggregate
' and Joins are created on first access and add their conditions to the base Query object this
' entity shares.
#Region "Usings"
Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports System.Collections
Imports System.Runtime.InteropServices

#End Region

#Region "Repositório LogBairro"

''' <summary>
''' MustInherit, so callers work through a concrete subclass such as LogBairro, which Delete
''' instantiates.
''' </summary>
Public MustInherit Class _LogBairro
Inherits SqlClientEntity

#Region "Construtor de _LogBairro"
    Public Sub New()
        ' Every SQL string and where registration in this class reads QuerySource, so it must be
        ' set before any load or command is built.
        Me.QuerySource = "LogBairro"
    End Sub
#End Region

#Region "AddNew"
    Public Overrides Sub AddNew()
        ' Adds an empty row through the base class only; the overload taking a LogBairroInfo is
        ' the one that fills the columns.
        MyBase.AddNew()

    End Sub

#End Region

#Region "LoadAll"

    Public Function LoadAll() As Boolean
        Dim lista As System.Collections.Specialized.ListDictionary = Nothing
        ' No parameter list is passed because the text has no placeholders; the Boolean from
        ' LoadFromSql is returned unchanged.
        LoadAll = MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, lista, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "LoadByPrimaryKey"

    ''' <summary>
    ''' Loads the row for one composite key by passing both key values as named parameters rather
    ''' than splicing them into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumBrr_logBrr As Integer, ByVal NumLogr_logBrr As Integer) As Boolean
        Dim listaColunas As New System.Collections.Specialized.ListDictionary()
        Dim where As String = ""
        ' The dictionary key is a Parameter object from the Parameters class and the value is the
        ' key value, so keys 12 and 340 pair with @NumBrr_logBrr and @NumLogr_logBrr.
        listaColunas.Add(_LogBairro.Parameters.NumBrr_logBrr, NumBrr_logBrr)
        listaColunas.Add(_LogBairro.Parameters.NumLogr_logBrr, NumLogr_logBrr)
        Dim sqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(listaColunas)
        ' The declaration text built from the same dictionary goes ahead of the SELECT, the
        ' predicate comes from GetWherePrimaryKey in the base class, and the Boolean from
        ' LoadFromSql is returned as is.
        LoadByPrimaryKey = MyBase.LoadFromSql(sqlParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where + Me.GetWherePrimaryKey(), listaColunas, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Backing field for ColumnNamesCOM, created on first call and then reused for the life of the
    ''' entity.
    ''' </summary>
    Private friendColumnNames As LogBairroColumnNames

    ''' <summary>
    ''' Instance-property mirror of ColumnNames for COM clients; each string must stay equal to the
    ''' matching constant in ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class LogBairroColumnNames
        Public ReadOnly Property NumBrr_logBrr As String
            Get
                Return "NumBrr_logBrr"
            End Get
        End Property
        Public ReadOnly Property NumLogr_logBrr As String
            Get
                Return "NumLogr_logBrr"
            End Get
        End Property
        Public ReadOnly Property CodigoDNE_logBrr As String
            Get
                Return "CodigoDNE_logBrr"
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Constants read by the where, aggregate and join tear-offs and by GetPrimaryKeyFields, so a
    ''' renamed column must change here too.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const NumBrr_logBrr As String = "NumBrr_logBrr"
        Public Const NumLogr_logBrr As String = "NumLogr_logBrr"
        Public Const CodigoDNE_logBrr As String = "CodigoDNE_logBrr"
    End Class
    ''' <summary>
    ''' Returns the same LogBairroColumnNames instance on every call for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As LogBairroColumnNames
        If friendColumnNames Is Nothing Then
            friendColumnNames = New LogBairroColumnNames()
        End If
        Return friendColumnNames
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' One Field slot per column; each slot starts as Nothing and is passed to GetField with its
    ''' column name on every property access.
    ''' </summary>
    Private Class MyFields
        Public Property NumBrr_logBrr As Field
        Public Property NumLogr_logBrr As Field
        Public Property CodigoDNE_logBrr As Field
    End Class
    ''' <summary>
    ''' Each entity instance owns its own MyFields, so field slots are never shared between
    ''' entities.
    ''' </summary>
    Dim fields As New MyFields()

    ''' <summary>
    ''' First part of the primary key; reads and writes the current row through GetInteger and
    ''' SetInteger.
    ''' </summary>
    Public Overridable Property NumBrr_logBrr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumBrr_logBrr, "NumBrr_logBrr"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumBrr_logBrr, "NumBrr_logBrr"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Second part of the primary key, used together with NumBrr_logBrr in LoadByPrimaryKey,
    ''' GetDeleteCommand and both Delete overloads.
    ''' </summary>
    Public Overridable Property NumLogr_logBrr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumLogr_logBrr, "NumLogr_logBrr"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumLogr_logBrr, "NumLogr_logBrr"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Not a key column and may be null in the row; AddNew and GetInfoData check for null before
    ''' they touch it.
    ''' </summary>
    Public Overridable Property CodigoDNE_logBrr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodigoDNE_logBrr, "CodigoDNE_logBrr"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodigoDNE_logBrr, "CodigoDNE_logBrr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of NumBrr_logBrr: a null column reads as an empty string, and assigning an empty
    ''' string stores null instead of a number.
    ''' </summary>
    Public Overridable Property s_NumBrr_logBrr() As String
        Get
            If IsColumnNull("NumBrr_logBrr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBrr_logBrr, "NumBrr_logBrr"))
            End If
        End Get

        Set(ByVal Value As String)
            ' In Visual Basic an equality test between strings treats Nothing as the empty string,
            ' so assigning Nothing also sets the column to null.
            If String.Empty = Value Then
                SetColumnNull("NumBrr_logBrr")
            Else
                ' A non-empty value is converted by SetIntegerAsString and stored through the
                ' typed setter, so both property views write the same field.
                NumBrr_logBrr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumLogr_logBrr() As String
        Get
            If IsColumnNull("NumLogr_logBrr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLogr_logBrr, "NumLogr_logBrr"))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumLogr_logBrr")
            Else
                NumLogr_logBrr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping as s_NumBrr_logBrr; this is the only one of the three string properties
    ''' whose column can be null when filled from AddNew.
    ''' </summary>
    Public Overridable Property s_CodigoDNE_logBrr() As String
        Get
            If IsColumnNull("CodigoDNE_logBrr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodigoDNE_logBrr, "CodigoDNE_logBrr"))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodigoDNE_logBrr")
            Else
                CodigoDNE_logBrr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity's query: each column property registers a
    ''' WhereParameter in the entity's Query under QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "Construtor do WhereClausee"
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
#End Region

#Region "TearOff's"
        ''' <summary>
        ''' One TearOffWhereParameter per WhereClause, created on first access.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

#Region "Construtor do TearOffWhereParameter"
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
#End Region
#Region "ColumnNames"
            Public ReadOnly Property NumBrr_logBrr() As WhereParameter
                Get
                    ' Every read of this property creates a new Equal parameter and registers it,
                    ' so reading it twice adds two conditions to the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBrr_logBrr, Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumLogr_logBrr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLogr_logBrr, Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodigoDNE_logBrr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDNE_logBrr, Parameters.CodigoDNE_logBrr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

            Private _clause As WhereClause
        End Class
#End Region

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Reaches the tear-off only on first access and caches the result, so repeated reads
        ''' return one parameter registered once.
        ''' </summary>
        Public ReadOnly Property NumBrr_logBrr() As WhereParameter
            Get
                If Me._NumBrr_logBrr_W Is Nothing Then
                    Me._NumBrr_logBrr_W = TearOff.NumBrr_logBrr
                End If
                Return Me._NumBrr_logBrr_W
            End Get
        End Property
        Public ReadOnly Property NumLogr_logBrr() As WhereParameter
            Get
                If Me._NumLogr_logBrr_W Is Nothing Then
                    Me._NumLogr_logBrr_W = TearOff.NumLogr_logBrr
                End If
                Return Me._NumLogr_logBrr_W
            End Get
        End Property
        Public ReadOnly Property CodigoDNE_logBrr() As WhereParameter
            Get
                If Me._CodigoDNE_logBrr_W Is Nothing Then
                    Me._CodigoDNE_logBrr_W = TearOff.CodigoDNE_logBrr
                End If
                Return Me._CodigoDNE_logBrr_W
            End Get
        End Property

        Private _NumBrr_logBrr_W As WhereParameter = Nothing
        Private _NumLogr_logBrr_W As WhereParameter = Nothing
        Private _CodigoDNE_logBrr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed: clearing only the caches would leave old conditions in the query,
        ''' and flushing only would leave cached parameters that are no longer registered and would
        ''' not be added again.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._NumBrr_logBrr_W = Nothing
            Me._NumLogr_logBrr_W = Nothing
            Me._CodigoDNE_logBrr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
#End Region
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
    ''' <summary>
    ''' Created on first access and bound to this entity, so all where conditions land in this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate"
    ''' <summary>
    ''' Same pattern as WhereClause for aggregates: each tear-off property creates an
    ''' AggregateParameter with no operand and adds it through AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
#Region "Constructor of AggregateClausee"
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
#End Region

#Region "TearOff's"
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

#Region "Constructor of TearOffAggregateParameter"
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
#End Region
#Region "ColumnNames"
            Public ReadOnly Property NumBrr_logBrr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBrr_logBrr, Parameters.NumBrr_logBrr)
                    ' Not keyed by table, unlike where parameters, and added again on every read
                    ' of this tear-off property.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumLogr_logBrr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLogr_logBrr, Parameters.NumLogr_logBrr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodigoDNE_logBrr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDNE_logBrr, Parameters.CodigoDNE_logBrr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

            Private _clause As AggregateClause
        End Class
#End Region

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Cached on first access, so reading Aggregate.NumBrr_logBrr several times registers one
        ''' aggregate parameter.
        ''' </summary>
        Public ReadOnly Property NumBrr_logBrr() As AggregateParameter
            Get

                If Me._NumBrr_logBrr_W Is Nothing Then
                    Me._NumBrr_logBrr_W = TearOff.NumBrr_logBrr
                End If
                Return Me._NumBrr_logBrr_W
            End Get
        End Property
        Public ReadOnly Property NumLogr_logBrr() As AggregateParameter
            Get

                If Me._NumLogr_logBrr_W Is Nothing Then
                    Me._NumLogr_logBrr_W = TearOff.NumLogr_logBrr
                End If
                Return Me._NumLogr_logBrr_W
            End Get
        End Property
        Public ReadOnly Property CodigoDNE_logBrr() As AggregateParameter
            Get

                If Me._CodigoDNE_logBrr_W Is Nothing Then
                    Me._CodigoDNE_logBrr_W = TearOff.CodigoDNE_logBrr
                End If
                Return Me._CodigoDNE_logBrr_W
            End Get
        End Property

        Private _NumBrr_logBrr_W As AggregateParameter = Nothing
        Private _NumLogr_logBrr_W As AggregateParameter = Nothing
        Private _CodigoDNE_logBrr_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Clears the three cached parameters and flushes the Query's aggregate list together, so
        ''' the next property read registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._NumBrr_logBrr_W = Nothing
            Me._NumLogr_logBrr_W = Nothing
            Me._CodigoDNE_logBrr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
#End Region

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first access and bound to this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get

            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Command Line"

    ''' <summary>
    ''' Builds an INSERT whose column list and placeholder list both come from CreateParameters, one
    ''' bracketed column and one question mark per parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim lista As New StringBuilder
        Dim listaValores As New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            lista.Append("[")
            ' The column name is the parameter name without its at sign, so Parameters names must
            ' match column names after that prefix.
            lista.Append(parameter.Name.Replace("@", ""))
            lista.Append("],")
            listaValores.Append("?,")
        Next
        ' With the three parameters the text is INSERT INTO [LogBairro]
        ' ([NumBrr_logBrr],[NumLogr_logBrr],[CodigoDNE_logBrr]) VALUES (?,?,?); the Length - 1
        ' slices drop the trailing commas.
        cmd.CommandText = String.Format("INSERT INTO [{0}]" + " ({1}) VALUES ({2})  ", Me.QuerySource, lista.ToString(0, lista.Length - 1), listaValores.ToString(0, listaValores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the same three parameters and lets GetSQLUpdate in the base class build the text
    ''' from them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Uses only the two key parameters, declared ahead of the DELETE whose predicate comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim lista As New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumBrr_logBrr)
        cmd.Parameters.Append(Parameters.NumLogr_logBrr)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        GetDeleteCommand = cmd
    End Function

    ''' <summary>
    ''' The append order fixes which value fills each positional question mark in the INSERT, so
    ''' reordering here changes column-value pairing.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumBrr_logBrr)
        cmd.Parameters.Append(Parameters.NumLogr_logBrr)
        cmd.Parameters.Append(Parameters.CodigoDNE_logBrr)
    End Sub

    ''' <summary>
    ''' The two key columns, the same pair passed to LoadByPrimaryKey and to both Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.NumBrr_logBrr, ColumnNames.NumLogr_logBrr}
    End Function

#End Region

#Region "Item"
    Public Sub Item(ByVal Index As Integer)
        ' An index at or beyond RowCount takes RowCount - 1 steps from the first row and ends on
        ' the last row. It clamps to the last row.
        If Index >= MyBase.RowCount() Then
            MyBase.Rewind()
            For cont As Integer = 0 To MyBase.RowCount() - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            ' Index 3 runs the loop for cont 0, 1 and 2, three MoveNext calls, leaving the cursor
            ' on the row at zero-based position 3.
            MyBase.Rewind()
            For cont As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Joins"
    ''' <summary>
    ''' Created once per entity; at creation it is handed to Query.SetJoins, so joins added through
    ''' the proxy reach the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy; its column tear-offs reuse a condition already
    ''' stored under the column name or else create an Equal condition for table LogBairro and add
    ''' it.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
#Region "Construtor Join"
        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
#End Region

#Region "TearOff's Join"
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffJoinParameter

#Region "Construtor TearOff's Join"
            Public Sub New(ByVal Clause As JoinParameter)
                Me._clause = Clause
            End Sub
#End Region

#Region "ColumnNames Join"
            Public ReadOnly Property NumBrr_logBrr() As DAL.JoinCondition
                Get
                    Dim w As JoinCondition
                    ' Conditions are keyed by column name, so a second read returns the stored
                    ' condition instead of adding a duplicate.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumBrr_logBrr) Then
                        w = _clause.JoinConditions(ColumnNames.NumBrr_logBrr)
                    Else
                        w = New JoinCondition(ColumnNames.NumBrr_logBrr, Parameters.NumBrr_logBrr, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "LogBairro")
                        Me._clause.AddJoinCondition(w)
                    End If
                    Return w
                End Get
            End Property
            Public ReadOnly Property NumLogr_logBrr() As DAL.JoinCondition
                Get
                    Dim w As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumLogr_logBrr) Then
                        w = _clause.JoinConditions(ColumnNames.NumLogr_logBrr)
                    Else
                        w = New JoinCondition(ColumnNames.NumLogr_logBrr, Parameters.NumLogr_logBrr, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "LogBairro")
                        Me._clause.AddJoinCondition(w)
                    End If
                    Return w
                End Get
            End Property
            Public ReadOnly Property CodigoDNE_logBrr() As DAL.JoinCondition
                Get
                    Dim w As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodigoDNE_logBrr) Then
                        w = _clause.JoinConditions(ColumnNames.CodigoDNE_logBrr)
                    Else
                        w = New JoinCondition(ColumnNames.CodigoDNE_logBrr, Parameters.CodigoDNE_logBrr, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "LogBairro")
                        Me._clause.AddJoinCondition(w)
                    End If
                    Return w
                End Get
            End Property
#End Region

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Adds a column of the joined table to the result through the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the stored conditions and the three cached fields together, so the next column
        ''' read creates a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumBrr_logBrr_J = Nothing
            _NumLogr_logBrr_J = Nothing
            _CodigoDNE_logBrr_J = Nothing
        End Sub
        ''' <summary>
        ''' Links a column of this join to a parameter; with no FromJoinClause the bare column name
        ''' is used, otherwise it is qualified by that clause's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition
            Dim condition As DAL.JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' For alias b and parameter @NumBrr_logBrr the key becomes [b].[NumBrr_logBrr].
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' When the key already exists the stored condition is returned and the Operand
            ' argument is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                condition = New DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            AddJoinCondition = condition
        End Function

        ''' <summary>
        ''' JoinsProxy builds a new JoinClause on each lookup, so this cache lives only with that
        ''' instance; the key lookup in the tear-off still returns the same stored condition.
        ''' </summary>
        Public ReadOnly Property NumBrr_logBrr() As DAL.JoinCondition
            Get
                If Me._NumBrr_logBrr_J Is Nothing Then
                    Me._NumBrr_logBrr_J = TearOff.NumBrr_logBrr
                End If
                NumBrr_logBrr = Me._NumBrr_logBrr_J
            End Get
        End Property
        Public ReadOnly Property NumLogr_logBrr() As DAL.JoinCondition
            Get
                If Me._NumLogr_logBrr_J Is Nothing Then
                    Me._NumLogr_logBrr_J = TearOff.NumLogr_logBrr
                End If
                NumLogr_logBrr = Me._NumLogr_logBrr_J
            End Get
        End Property
        Public ReadOnly Property CodigoDNE_logBrr() As DAL.JoinCondition
            Get
                If Me._CodigoDNE_logBrr_J Is Nothing Then
                    Me._CodigoDNE_logBrr_J = TearOff.CodigoDNE_logBrr
                End If
                CodigoDNE_logBrr = Me._CodigoDNE_logBrr_J
            End Get
        End Property
        Private _NumBrr_logBrr_J As DAL.JoinCondition = Nothing
        Private _NumLogr_logBrr_J As DAL.JoinCondition = Nothing
        Private _CodigoDNE_logBrr_J As DAL.JoinCondition = Nothing
        Private _joinparameter As DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapping the stored join for the alias, or Nothing when the
        ''' alias is absent, so callers must test for Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) = True Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class


#End Region

#Region "LogBairro - Métodos"

#Region "ValidaDados/ValidaDADOS/ValidaDadosNotNull"

    ''' <summary>
    ''' Runs the not-null checks; Throw with no argument passes the exception on with its original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(objLogBairroInfo As LogBairroInfo)
        Try
            Call Me.ValidaDadosNotNull(objLogBairroInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumBrr_logBrr As Integer, NumLogr_logBrr As Integer)

    End Sub

    ''' <summary>
    ''' Throws ExceptionValoresInvalidos with the text collected in sMsgErro when that text is not
    ''' empty; with empty text nothing is thrown.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objLogBairroInfo As LogBairroInfo)
        Dim sMsgErro As String = ""

        Try
            If sMsgErro <> "" Then
                Throw New ExceptionValoresInvalidos("", sMsgErro)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "AddNew/Insert/Alter/Delete"

    ''' <summary>
    ''' Upsert into the loaded rows: when rows exist, FindByPrimaryKey looks for the same key, and a
    ''' match is overwritten in place instead of adding a duplicate row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLogBairroInfo As LogBairroInfo)
        Try

            Call ValidaDados(objLogBairroInfo)

            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objLogBairroInfo)
                ' EOF after the search means no loaded row has this key, so a new row is added;
                ' with no rows loaded a new row is always added.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.NumBrr_logBrr = objLogBairroInfo.NumBrr_logBrr
            Me.NumLogr_logBrr = objLogBairroInfo.NumLogr_logBrr
            ' A null CodigoDNE_logBrr in the info object stays null in the row rather than being
            ' copied as an integer.
            If objLogBairroInfo.IsColumnNull(objLogBairroInfo.ColumnNames().CodigoDNE_logBrr) Then
                Me.SetColumnNull(objLogBairroInfo.ColumnNames().CodigoDNE_logBrr)
            Else
                Me.CodigoDNE_logBrr = objLogBairroInfo.CodigoDNE_logBrr
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the info object to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objLogBairroInfo As LogBairroInfo)
        Try

            Call ValidaDados(objLogBairroInfo)

            MyBase.Insert(objLogBairroInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objLogBairroInfo As LogBairroInfo)

        Try

            Call ValidaDados(objLogBairroInfo)

            'Executar o Alter
            MyBase.Alter(objLogBairroInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key values and passes it to the overload below.
    ''' </summary>
    Public Sub Delete(ByVal NumBrr_logBrr As Integer, ByVal NumLogr_logBrr As Integer)

        Try

            Call ValidaDELETE(NumBrr_logBrr, NumLogr_logBrr)

            'Executar o delete

            Dim objLogBairroInfo As LogBairroInfo = New LogBairroInfo()
            objLogBairroInfo.NumBrr_logBrr = NumBrr_logBrr
            objLogBairroInfo.NumLogr_logBrr = NumLogr_logBrr

            Me.Delete(objLogBairroInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the loaded rows so the
    ''' in-memory set matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objLogBairroInfo As LogBairroInfo)
        Dim objLogBairro As LogBairro = New LogBairro()

        Try

            Call ValidaDELETE(objLogBairroInfo.NumBrr_logBrr, objLogBairroInfo.NumLogr_logBrr)

            'Executar o delete

            MyBase.Delete(objLogBairroInfo)

            'Ajusta o novo current row
            If Not Me.RowCount = 0 Then
                ' Saves cursor position and filter before the search moves the cursor;
                ' RestaurarPosicaoFiltro below must run after it.
                Me.ArmazenarPosicaoEFiltro()

                Dim objLogBairroTemp As LogBairroInfo = New LogBairroInfo

                objLogBairroTemp.NumBrr_logBrr = objLogBairroInfo.NumBrr_logBrr
                objLogBairroTemp.NumLogr_logBrr = objLogBairroInfo.NumLogr_logBrr
                ' The search uses a temporary info object holding only the key, so the other
                ' columns play no part in finding the row.
                Me.FindByPrimaryKey(objLogBairroTemp)

                If Me.DefaultView.EOF = False Then
                    ' Removes the current row only and accepts that change, so it is not sent
                    ' again as a pending delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "GetInfoData"

    ''' <summary>
    ''' Copies the current row into a new LogBairroInfo so callers get a detached snapshot.
    ''' </summary>
    Public Function GetInfoData() As LogBairroInfo
        GetInfoData = New LogBairroInfo
        ' With no current row, EOF or BOF is true. In that case an info object with default
        ' values is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            GetInfoData.NumBrr_logBrr = NumBrr_logBrr
            GetInfoData.NumLogr_logBrr = NumLogr_logBrr

            ' CodigoDNE_logBrr is copied only when not null, leaving the info object's own initial
            ' value in place otherwise.
            If Not Me.IsColumnNull("CodigoDNE_logBrr") Then
                GetInfoData.CodigoDNE_logBrr = CodigoDNE_logBrr
            End If

        End If
    End Function

#End Region

#End Region


    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, building an Int parameter whose
    ''' name is the column name prefixed with an at sign.
    ''' </summary>
    <ComVisible(False)> _
Public Class Parameters
        Public Shared ReadOnly Property NumBrr_logBrr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumBrr_logBrr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumLogr_logBrr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLogr_logBrr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodigoDNE_logBrr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoDNE_logBrr", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

End Class
#End Region
