' Maps the GruposDeObraPlanejamentos table onto a SqlClientEntity recordset, keyed by CodGrupo_gop
' and NumPpl_gop, and exposes its four columns as typed and string properties over the current
' row. Rows are read through LoadAll or LoadByPrimaryKey, which pass SQL text and a parameter list
' to the base class. The Get*Command overrides build the insert, update and delete statements, all
' from the shared Parameters factory. Where, Aggregate and Joins lazily create helpers that
' register conditions on this entity's Query as their properties are read. The Info-based AddNew,
' Insert, Alter and Delete run the not-null checks first, then hand off to the base class and keep
' loaded rows in step where they can.
Option Explicit On 

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Holds one recordset's state: the current row reached through the base cursor, plus lazily
''' created where, aggregate and join helpers that all write into this same entity's Query.
''' </summary>
Public MustInherit Class _GruposDeObraPlanejamentos
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and every where registration, so it must be set before any of them runs.
        QuerySource = "GruposDeObraPlanejamentos"
    End Sub

#Region "AddNew"
    ''' <summary>
    ''' Adds a blank row through the base class with no validation and no values copied; the
    ''' overload taking an Info object further down is the one that checks and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "LoadAll"
    Public Function LoadAll() As Boolean
        ' A Nothing parameter list means the statement carries no parameters, so the whole table
        ' is read with no WHERE clause.
        Dim searchTerm As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource, CType(searchTerm, System.Collections.Specialized.ListDictionary), CommandTypeEnum.adCmdText)
    End Function
#End Region

#Region "LoadByPrimaryKey"
    Public Overridable Function LoadByPrimaryKey(ByVal CodGrupo_gop As String, ByVal NumPpl_gop As Integer) As Boolean
        ' The two keys are added in the order GetPrimaryKeyFields lists them, CodGrupo_gop then
        ' NumPpl_gop, and the same list is passed on to LoadFromSql.
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim PrimaryKeyWhere As String = ""
        listaParametros.Add(_GruposDeObraPlanejamentos.Parameters.CodGrupo_gop, CodGrupo_gop)

        listaParametros.Add(_GruposDeObraPlanejamentos.Parameters.NumPpl_gop, NumPpl_gop)

        ' CriaDeclaracaoParametros turns the parameter list into text placed before the SELECT, so
        ' the final SQL is that prefix, then the SELECT, then the key condition.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' PrimaryKeyWhere is still empty here, so this text ends at WHERE and the key condition is
        ' appended only at the return, after GetWherePrimaryKey fills it; any reordering must keep
        ' that condition appended exactly once.
        sql = sql & "SELECT * FROM [" & QuerySource & "] WHERE " & PrimaryKeyWhere

        PrimaryKeyWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & PrimaryKeyWhere, listaParametros, CommandTypeEnum.adCmdText)
    End Function
#End Region

#Region "ColumnNamesCOM"

    Private coGruposDeObraPlanejamentositinas As GruposDeObraPlanejamentosColumnNames = Nothing

    ''' <summary>
    ''' Created on the first call and reused for the life of this entity, so every caller gets the
    ''' same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As GruposDeObraPlanejamentosColumnNames

        If coGruposDeObraPlanejamentositinas Is Nothing Then
            coGruposDeObraPlanejamentositinas = New GruposDeObraPlanejamentosColumnNames()
        End If

        Return coGruposDeObraPlanejamentositinas
    End Function

    ''' <summary>
    ''' COM-visible twin of ColumnNames: each property returns the same literal as the matching
    ''' constant there, so an added or renamed column must be changed in both classes.
    ''' </summary>
    <ComClass()> _
    Public Class GruposDeObraPlanejamentosColumnNames

        Public ReadOnly Property CodGrupo_gop() As String
            Get
                Return "CodGrupo_gop"
            End Get
        End Property

        Public ReadOnly Property NumPpl_gop() As String
            Get
                Return "NumPpl_gop"
            End Get
        End Property

        Public ReadOnly Property UsrCad_gop() As String
            Get
                Return "UsrCad_gop"
            End Get
        End Property

        Public ReadOnly Property DataCad_gop() As String
            Get
                Return "DataCad_gop"
            End Get
        End Property

    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property passes the column's slot in fields together with its name to GetField,
    ''' then reads or writes through the base helper for that column's type.
    ''' </summary>
    Public Overridable Property CodGrupo_gop() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodGrupo_gop, "CodGrupo_gop"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodGrupo_gop, "CodGrupo_gop"), Value)
        End Set
    End Property

    Public Overridable Property NumPpl_gop() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPpl_gop, "NumPpl_gop"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumPpl_gop, "NumPpl_gop"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_gop() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_gop, "UsrCad_gop"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_gop, "UsrCad_gop"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_gop() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_gop, "DataCad_gop"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_gop, "DataCad_gop"), Value)
        End Set
    End Property


#End Region

#Region "String Properties"
    ''' <summary>
    ''' Each string property maps an empty string to a database null both ways: the getter returns
    ''' String.Empty for a null column and the setter nulls the column when given an empty string.
    ''' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing also nulls
    ''' the column.
    ''' </summary>
    Public Overridable Property s_CodGrupo_gop() As System.String
        Get
            If MyBase.IsColumnNull("CodGrupo_gop") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrupo_gop, "CodGrupo_gop"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodGrupo_gop")
            Else
                ' Non-empty text is converted by the base helper and then goes through the typed
                ' property, so it lands in the same field as a direct assignment would.
                CodGrupo_gop = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_NumPpl_gop() As System.String
        Get
            If MyBase.IsColumnNull("NumPpl_gop") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpl_gop, "NumPpl_gop"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumPpl_gop")
            Else
                ' For example "12" goes through SetIntegerAsString and then the NumPpl_gop setter;
                ' the conversion is evaluated before the setter runs, so no field is touched until
                ' it returns.
                NumPpl_gop = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_UsrCad_gop() As System.String
        Get
            If MyBase.IsColumnNull("UsrCad_gop") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_gop, "UsrCad_gop"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_gop")
            Else
                UsrCad_gop = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_DataCad_gop() As System.String
        Get
            If MyBase.IsColumnNull("DataCad_gop") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_gop, "DataCad_gop"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_gop")
            Else
                ' The date text is converted by SetDateTimeAsString before the DataCad_gop setter
                ' runs, so the accepted formats are whatever that base helper accepts.
                DataCad_gop = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query: each column property here creates its
    ''' WhereParameter on the first read and keeps returning that same object until
    ''' WhereClauseReset, so repeated reads add only one condition per column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause; its properties, unlike the ones on WhereClause itself, add
        ''' a new condition every time they are read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Reading a property here twice, for example TearOff.NumPpl_gop two times, registers two
        ''' separate WhereParameter objects for the same column on the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property CodGrupo_gop() As WhereParameter
                Get
                    ' Each condition starts with the Equal operand and a parameter from
                    ' Parameters, and is registered under this entity's QuerySource.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodGrupo_gop, Parameters.CodGrupo_gop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumPpl_gop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumPpl_gop, Parameters.NumPpl_gop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_gop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_gop, Parameters.UsrCad_gop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataCad_gop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_gop, Parameters.DataCad_gop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Caches the TearOff result, so only the first read registers a condition and later reads
        ''' return that same object.
        ''' </summary>
        Public ReadOnly Property CodGrupo_gop() As WhereParameter 
            Get
                If _CodGrupo_gop_W Is Nothing Then
                    _CodGrupo_gop_W = TearOff.CodGrupo_gop
                End If
                Return _CodGrupo_gop_W
            End Get
        End Property

        Public ReadOnly Property NumPpl_gop() As WhereParameter 
            Get
                If _NumPpl_gop_W Is Nothing Then
                    _NumPpl_gop_W = TearOff.NumPpl_gop
                End If
                Return _NumPpl_gop_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_gop() As WhereParameter 
            Get
                If _UsrCad_gop_W Is Nothing Then
                    _UsrCad_gop_W = TearOff.UsrCad_gop
                End If
                Return _UsrCad_gop_W
            End Get
        End Property

        Public ReadOnly Property DataCad_gop() As WhereParameter 
            Get
                If _DataCad_gop_W Is Nothing Then
                    _DataCad_gop_W = TearOff.DataCad_gop
                End If
                Return _DataCad_gop_W
            End Get
        End Property

    ''' <summary>
    ''' Clears the four cached parameters and the query's where list together; clearing only one
    ''' side would leave the cache holding parameters the query no longer has, or the query holding
    ''' conditions that no cached property can reach.
    ''' </summary>
    Public Sub WhereClauseReset()

        _CodGrupo_gop_W = Nothing
        _NumPpl_gop_W = Nothing
        _UsrCad_gop_W = Nothing
        _DataCad_gop_W = Nothing
            Me._entity.Query.FlushWhereParameters()

    End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        Private _CodGrupo_gop_W As WhereParameter = Nothing
        Private _NumPpl_gop_W As WhereParameter = Nothing
        Private _UsrCad_gop_W As WhereParameter = Nothing
        Private _DataCad_gop_W As WhereParameter = Nothing
    End Class

    ''' <summary>
    ''' Lazily created once per entity, so every read of Where shares one cache of where parameters.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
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
    ''' Same pattern as WhereClause for aggregates: TearOff adds a new AggregateParameter on each
    ''' read, while the column properties here add one on the first read and reuse it until
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End get
        End Property

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property CodGrupo_gop() As AggregateParameter
            Get
                ' Unlike the where parameters, no operand or table name is given; the parameter
                ' goes straight onto the query's aggregate list.
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodGrupo_gop, Parameters.CodGrupo_gop)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property NumPpl_gop() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumPpl_gop, Parameters.NumPpl_gop)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property UsrCad_gop() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_gop, Parameters.UsrCad_gop)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property DataCad_gop() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_gop, Parameters.DataCad_gop)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property CodGrupo_gop() As AggregateParameter 
            Get
                If _CodGrupo_gop_W Is Nothing Then
                    _CodGrupo_gop_W = TearOff.CodGrupo_gop
                End If
                Return _CodGrupo_gop_W
            End Get
        End Property

        Public ReadOnly Property NumPpl_gop() As AggregateParameter 
            Get
                If _NumPpl_gop_W Is Nothing Then
                    _NumPpl_gop_W = TearOff.NumPpl_gop
                End If
                Return _NumPpl_gop_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_gop() As AggregateParameter 
            Get
                If _UsrCad_gop_W Is Nothing Then
                    _UsrCad_gop_W = TearOff.UsrCad_gop
                End If
                Return _UsrCad_gop_W
            End Get
        End Property

        Public ReadOnly Property DataCad_gop() As AggregateParameter 
            Get
                If _DataCad_gop_W Is Nothing Then
                    _DataCad_gop_W = TearOff.DataCad_gop
                End If
                Return _DataCad_gop_W
            End Get
        End Property

    ''' <summary>
    ''' Drops the cached parameters and flushes the query's aggregate list, so the next property
    ''' read registers a fresh parameter.
    ''' </summary>
    Public Sub AggregateClauseReset()

        _CodGrupo_gop_W = Nothing
        _NumPpl_gop_W = Nothing
        _UsrCad_gop_W = Nothing
        _DataCad_gop_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

    End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        Private _CodGrupo_gop_W As AggregateParameter = Nothing
        Private _NumPpl_gop_W As AggregateParameter = Nothing
        Private _UsrCad_gop_W As AggregateParameter = Nothing
        Private _DataCad_gop_W As AggregateParameter = Nothing
    End Class

    ''' <summary>
    ''' Lazily created once per entity, so every read of Aggregate shares the same cached
    ''' parameters.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#End Region	

#Region "Insert, Update and Delete Command"
    ''' <summary>
    ''' Builds a positional INSERT from the parameters CreateParameters appended. Each name without
    ''' its @ becomes a bracketed column, and each one adds a ? marker. With the four parameters the
    ''' text is INSERT INTO [GruposDeObraPlanejamentos]
    ''' ([CodGrupo_gop],[NumPpl_gop],[UsrCad_gop],[DataCad_gop]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim sbFields As New StringBuilder()
        Dim sbParams As New StringBuilder()

        Dim cmd As Command= New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText


            CreateParameters(cmd)

            ' The ? markers are positional, so the values must line up with the order in which
            ' CreateParameters appends the parameters.
            For Each p As Parameter  In cmd.parameters
                sbFields.Append("[")
                sbFields.Append(p.Name.Replace("@", ""))
                sbFields.Append("],")
                sbParams.Append("?,")
            Next

            ' ToString(0, Length - 1) drops the trailing comma from each list; with no parameters
            ' Length - 1 would be -1 and the call would throw, so at least one parameter must be
            ' appended first.
            cmd.commandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1))

        return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command= New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText


            CreateParameters(cmd)
            ' GetSQLUpdate receives all four parameters, keys included, and produces the whole
            ' command text.
            cmd.commandText = MyBase.GetSQLUpdate(cmd.parameters)

        return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmd As Command= New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText



                ' Only the two key parameters are added, CodGrupo_gop then NumPpl_gop. The DELETE
                ' text is the declaration prefix from CriaDeclaracaoParametros followed by the
                ' WHERE from GetWherePrimaryKey.
                cmd.Parameters.Append(Parameters.CodGrupo_gop)
                cmd.Parameters.Append(Parameters.NumPpl_gop)
        cmd.commandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.commandText += "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        return cmd
    End Function

    ''' <summary>
    ''' Fixes the column order shared by the insert and update commands; GetInsertCommand builds its
    ''' column list and markers directly from this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

                cmd.Parameters.Append(Parameters.CodGrupo_gop)
                cmd.Parameters.Append(Parameters.NumPpl_gop)
                cmd.Parameters.Append(Parameters.UsrCad_gop)
                cmd.Parameters.Append(Parameters.DataCad_gop)
    End Sub

    ''' <summary>
    ''' Names the same two columns, in the same order, that LoadByPrimaryKey and GetDeleteCommand
    ''' add as parameters, so a key change has to be made in all three places.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodGrupo_gop", "NumPpl_gop"}
    End Function
#End Region

    ''' <summary>
    ''' Column name constants used by the where, aggregate and join helpers; this class is hidden
    ''' from COM, and GruposDeObraPlanejamentosColumnNames gives COM callers the same names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

            Public Const CodGrupo_gop As String = "CodGrupo_gop"
            Public Const NumPpl_gop As String = "NumPpl_gop"
            Public Const UsrCad_gop As String = "UsrCad_gop"
            Public Const DataCad_gop As String = "DataCad_gop"

    End Class

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read instead of keeping one instance.
    ''' The @-prefixed name, minus the @, is what GetInsertCommand and AddJoinCondition use as the
    ''' column name. Sizes are 30 and 8 for the two VarChar columns and 0 for the Int and DateTime
    ''' ones.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property CodGrupo_gop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodGrupo_gop", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NumPpl_gop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPpl_gop", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_gop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_gop", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_gop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_gop", SqlDbType.DateTime, 0)
            End Get
        End Property


    End Class
#End Region	

    ''' <summary>
    ''' Holds one Field slot per column, which every typed property passes to GetField along with
    ''' the column name.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause as WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' _joins stays Nothing until Joins is first read, and that first read is when it gets attached
    ''' to the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Private Class MyFields

            Public Property CodGrupo_gop As UAUADODB.Field
            Public Property NumPpl_gop As UAUADODB.Field
            Public Property UsrCad_gop As UAUADODB.Field
            Public Property DataCad_gop As UAUADODB.Field
    End Class


    ' Named Indexers -------------------------
    Public Sub Item(Index As Integer)

        ' An index at or past RowCount rewinds and moves RowCount - 1 times, which leaves the
        ' cursor on the last row.
        If Index >= Me.RowCount Then
            MyBase.Rewind
            For i As Integer = 0 To Me.RowCount - 2
                MyBase.MoveNext
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both land on the first row.
            MyBase.Rewind
            Return 
        Else
            ' An index from 1 to RowCount - 1 rewinds and moves Index times, so the index is
            ' zero-based; for example Index 3 with 10 rows stops on the fourth row.
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub
    ' Named Indexers -------------------------

#Region "GruposDeObraPlanejamentosJoinCollection"

    ''' <summary>
    ''' Wraps one JoinParameter and hands out its join conditions. The column properties cache what
    ''' TearOff returns, but JoinsProxy builds a new JoinClause on every lookup, so that cache lasts
    ''' only as long as the caller holds the same JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
    
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the join parameter's condition list and the four cached conditions together, so
        ''' the next property read creates a new condition instead of returning one that is no
        ''' longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodGrupo_gop_J = Nothing
            Me._NumPpl_gop_J = Nothing
            Me._UsrCad_gop_J = Nothing
            Me._DataCad_gop_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks a condition up by key and returns the stored one when present, so a second call
        ''' with the same key ignores the Operand it is given.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        
            Dim joinCond as JoinCondition
            Dim key As String

            ' Without a source clause the key is the bare column name, for example CodGrupo_gop
            ' from @CodGrupo_gop; with a source whose JoinedAlias is g it becomes
            ' [g].[CodGrupo_gop]. The bare form matches the key the TearOff properties use, so
            ' both routes share one condition for that column.
            If FromJoinClause is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                joinCond = Me._joinparameter.JoinConditions.Item(key)
            Else
                ' Conditions created here carry no table name, while the TearOff ones are tagged
                ' GruposDeObraPlanejamentos; which kind ends up stored under a bare key depends on
                ' which route created it first.
                joinCond = new JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond
        End Function



        Public ReadOnly Property CodGrupo_gop() As JoinCondition
            Get
                If _CodGrupo_gop_J Is Nothing Then
                    _CodGrupo_gop_J = TearOff.CodGrupo_gop
                End If
                Return _CodGrupo_gop_J
            End Get
        End Property

        Public ReadOnly Property NumPpl_gop() As JoinCondition
            Get
                If _NumPpl_gop_J Is Nothing Then
                    _NumPpl_gop_J = TearOff.NumPpl_gop
                End If
                Return _NumPpl_gop_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_gop() As JoinCondition
            Get
                If _UsrCad_gop_J Is Nothing Then
                    _UsrCad_gop_J = TearOff.UsrCad_gop
                End If
                Return _UsrCad_gop_J
            End Get
        End Property

        Public ReadOnly Property DataCad_gop() As JoinCondition
            Get
                If _DataCad_gop_J Is Nothing Then
                    _DataCad_gop_J = TearOff.DataCad_gop
                End If
                Return _DataCad_gop_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        
            Private _CodGrupo_gop_J As JoinCondition = Nothing
            Private _NumPpl_gop_J As JoinCondition = Nothing
            Private _UsrCad_gop_J As JoinCondition = Nothing
            Private _DataCad_gop_J As JoinCondition = Nothing

#Region "TearOffJoinParameter Class"

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
        
            Public ReadOnly Property CodGrupo_gop() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    ' Returns the condition already stored under the bare column name, or creates
                    ' one with Equal and adds it, so repeated reads never add a second entry for
                    ' that column.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.CodGrupo_gop) Then                        
                        joinCond = _clause.JoinConditions( ColumnNames.CodGrupo_gop)
                    Else
                        joinCond = New JoinCondition(ColumnNames.CodGrupo_gop, _GruposDeObraPlanejamentos.Parameters.CodGrupo_gop, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeObraPlanejamentos")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get

            End Property

            Public ReadOnly Property NumPpl_gop() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If _clause.JoinConditions.ContainsKey( ColumnNames.NumPpl_gop) Then                        
                        joinCond = _clause.JoinConditions( ColumnNames.NumPpl_gop)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumPpl_gop, _GruposDeObraPlanejamentos.Parameters.NumPpl_gop, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeObraPlanejamentos")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get

            End Property

            Public ReadOnly Property UsrCad_gop() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If _clause.JoinConditions.ContainsKey( ColumnNames.UsrCad_gop) Then                        
                        joinCond = _clause.JoinConditions( ColumnNames.UsrCad_gop)
                    Else
                        joinCond = New JoinCondition(ColumnNames.UsrCad_gop, _GruposDeObraPlanejamentos.Parameters.UsrCad_gop, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeObraPlanejamentos")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get

            End Property

            Public ReadOnly Property DataCad_gop() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If _clause.JoinConditions.ContainsKey( ColumnNames.DataCad_gop) Then                        
                        joinCond = _clause.JoinConditions( ColumnNames.DataCad_gop)
                    Else
                        joinCond = New JoinCondition(ColumnNames.DataCad_gop, _GruposDeObraPlanejamentos.Parameters.DataCad_gop, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeObraPlanejamentos")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get

            End Property

            Private _clause as JoinParameter
        End Class

#End Region

    End Class

    <ComVisible(False)> _
    Public class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause around the stored join parameter on each lookup, or Nothing
        ''' when no join has that alias, so callers must check for Nothing before reading its
        ''' properties.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                
                If Me.Contains(JoinedAlias) Then                    
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If

            End Get
        End Property

    End Class

#End Region

    Public ReadOnly Property Joins As JoinsProxy
          Get
                If _joins  Is Nothing Then

                    _joins  = new JoinsProxy()
                    ' The proxy is attached to the query only on the first read; later reads
                    ' return the same instance, so joins added through it stay visible to the
                    ' query.
                    Query.SetJoins(_joins)
                End If

                Return _joins
          End Get
    End Property
    
    'Tratamento de dados.
    Private Sub ValidaDados(ByVal objGruposDeObraPlanejamentosInfo As GruposDeObraPlanejamentosInfo)

        ' The Catch only rethrows with Throw, which keeps the original exception and its stack
        ' trace, so failures from ValidaDadosNotNull reach the caller unchanged; the other methods
        ' below use the same pattern.
        Try
            'Valores de Not NULL
            ValidaDadosNotNull(objGruposDeObraPlanejamentosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Verificações para Delete
    Private Sub ValidaDELETE(ByVal CodGrupo_gop As String, ByVal NumPpl_gop As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objGruposDeObraPlanejamentosInfo As GruposDeObraPlanejamentosInfo)
        ' Collects the names of every failing column before throwing once, so a caller sees all of
        ' them together; for example an Info with CodGrupo_gop and UsrCad_gop both Nothing throws
        ' with "CodGrupo_gop,UsrCad_gop,", trailing comma included.
        Dim sErroColunas As String = ""
        Try
            If objGruposDeObraPlanejamentosInfo.CodGrupo_gop Is Nothing Then
                sErroColunas += "CodGrupo_gop,"
            End If
            If objGruposDeObraPlanejamentosInfo.UsrCad_gop Is Nothing Then
                sErroColunas += "UsrCad_gop,"
            End If
            If objGruposDeObraPlanejamentosInfo.DataCad_gop = "#12:00:00 AM#" Then
                sErroColunas += "DataCad_gop,"
            End If

            If sErroColunas <> "" Then
                Throw New ExceptionValoresInvalidos("", sErroColunas)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When rows are loaded, a row with the same key is looked up first. If one is found, the four
    ''' values below overwrite that row instead of adding a duplicate, and a new row is added only
    ''' on a miss. With nothing loaded, the lookup is skipped and a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGruposDeObraPlanejamentosInfo As GruposDeObraPlanejamentosInfo)
        
        Try
            ValidaDados(objGruposDeObraPlanejamentosInfo)

            If Me.RowCount <> 0 Then
                'Tenta encontrar registro na tabela para o addnew ser realizado
                Me.FindByPrimaryKey(objGruposDeObraPlanejamentosInfo)
                If Me.DefaultView.EOF Then
                    'Registro nao existe, chama addnew do recordset
                    MyBase.AddNew()
                End If
            Else
                'Tabela nao possui registros, chama o addnew da classe
                MyBase.AddNew()
            End If
            
            'Passando os valores
            Me.CodGrupo_gop = objGruposDeObraPlanejamentosInfo.CodGrupo_gop
            ' These assignments run after the cursor has been placed, so they fill whichever row
            ' the branches above left current.
            Me.NumPpl_gop = objGruposDeObraPlanejamentosInfo.NumPpl_gop
            Me.UsrCad_gop = objGruposDeObraPlanejamentosInfo.UsrCad_gop
            Me.DataCad_gop = objGruposDeObraPlanejamentosInfo.DataCad_gop
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an Info missing a required value throws
    ''' ExceptionValoresInvalidos before the base Insert is reached.
    ''' </summary>
    Public Sub Insert(ByVal objGruposDeObraPlanejamentosInfo As GruposDeObraPlanejamentosInfo)
        Try
            ValidaDados(objGruposDeObraPlanejamentosInfo)
            MyBase.Insert(objGruposDeObraPlanejamentosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the not-null checks must pass before the base Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objGruposDeObraPlanejamentosInfo As GruposDeObraPlanejamentosInfo)
        Try
            ValidaDados(objGruposDeObraPlanejamentosInfo)
            MyBase.Alter(objGruposDeObraPlanejamentosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Delete - Parâmetros(Primary key)
    Public Sub Delete(ByVal CodGrupo_gop As String, ByVal NumPpl_gop As Integer)
        ' Only the two key fields are set on the Info passed on; UsrCad_gop and DataCad_gop keep
        ' whatever defaults the Info type gives them.
        Try
            ValidaDELETE(CodGrupo_gop, NumPpl_gop)
            Dim objGruposDeObraPlanejamentosInfo As New GruposDeObraPlanejamentosInfo
            
            objGruposDeObraPlanejamentosInfo.CodGrupo_gop = CodGrupo_gop
            objGruposDeObraPlanejamentosInfo.NumPpl_gop = NumPpl_gop
            
            Me.Delete(objGruposDeObraPlanejamentosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Delete - Parâmetro(Info)
    Public Sub Delete(ByVal objGruposDeObraPlanejamentosInfo As GruposDeObraPlanejamentosInfo)
        Dim objGruposDeObraPlanejamentosRecordSet As New GruposDeObraPlanejamentos
        
        ' After the base Delete, a loaded copy of the same row is also removed from the recordset
        ' so the in-memory rows match; when nothing is loaded, only the base Delete runs.
        Try
            ValidaDELETE(objGruposDeObraPlanejamentosInfo.CodGrupo_gop, objGruposDeObraPlanejamentosInfo.NumPpl_gop)
            MyBase.Delete(objGruposDeObraPlanejamentosInfo)
            'Efetua o delete do registro do RecordSet
            If Me.RowCount <> 0 Then
                'Tenta encontrar registro na tabela para o Delete do recordset ser realizado
                ArmazenarPosicaoEFiltro()
                'Passa o registro a ser excluído para o filtro da classe
                Dim objGruposDeObraPlanejamentosInfoFilter As New GruposDeObraPlanejamentosInfo
                objGruposDeObraPlanejamentosInfoFilter.CodGrupo_gop = objGruposDeObraPlanejamentosInfo.CodGrupo_gop 
                objGruposDeObraPlanejamentosInfoFilter.NumPpl_gop = objGruposDeObraPlanejamentosInfo.NumPpl_gop 
                ' The search uses a filter Info carrying only the two keys.
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are called as a pair around
                ' the search and removal, and both run only when rows are loaded.
                Me.FindByPrimaryKey(objGruposDeObraPlanejamentosInfoFilter)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the row the search made current, then calls AcceptChanges for
                    ' that same row alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                
				RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As GruposDeObraPlanejamentosInfo
        Dim objGruposDeObraPlanejamentosInfoInfo As New GruposDeObraPlanejamentosInfo
        ' The fields are left at their defaults when EOF or BOF is set, which is the case when
        ' there is no current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
                
                objGruposDeObraPlanejamentosInfoInfo.CodGrupo_gop = Me.CodGrupo_gop 
                objGruposDeObraPlanejamentosInfoInfo.NumPpl_gop = Me.NumPpl_gop 
                objGruposDeObraPlanejamentosInfoInfo.UsrCad_gop = Me.UsrCad_gop 
                objGruposDeObraPlanejamentosInfoInfo.DataCad_gop = Me.DataCad_gop 
        End If
        Return objGruposDeObraPlanejamentosInfoInfo
    End Function

End Class
    
    	
