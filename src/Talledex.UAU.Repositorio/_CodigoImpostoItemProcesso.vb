' Maps the CodigoImpostoItemProcesso table onto a row-cursor entity built on SqlClientEntity, and
' QuerySource supplies the table name for the SQL text built here. Typed properties read and write
' the four columns of the current row through base-class getters and setters, while the s_
' variants turn an empty string into a null column. The nested Where, Aggregate and Joins helpers
' are created lazily, and each of their property reads registers a parameter or condition on the
' shared base Query object. Loads build SELECT text, the Get*Command overrides hand ADO commands
' with "?" placeholders to the base class, and the Info-based AddNew, Insert, Alter and Delete
' methods validate first and then delegate. Parameters and ColumnNames hold the column names, SQL
' types and sizes that every other part reads.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL


''' <summary>
''' 	Encapsulates the 'CodigoImpostoItemProcesso' table
''' </summary>

Public MustInherit Class _CodigoImpostoItemProcesso
    Inherits SqlClientEntity

#Region "Class Members"


    ''' <summary>
    ''' Holds one Field slot per column; every typed property passes its slot together with the
    ''' column name to GetField.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Stays Nothing until the Where property first runs, then holds the one WhereClause used for
    ''' the entity's lifetime.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which is also the only point where it is handed to
    ''' Query.SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' Every statement built in this class takes its table name from QuerySource, and the where
        ' parameters use it as their source key.
        Me.QuerySource = "CodigoImpostoItemProcesso"
    End Sub

#End Region

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first use and then shared by every cached property of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCimp_cimpi() As WhereParameter
                Get
                    ' Equal is only the starting operand. The Parameter is taken from Parameters,
                    ' which calls CriaADODBAParameter on each access.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimp_cimpi, Parameters.NumCimp_cimpi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_cimpi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_cimpi, Parameters.CodIns_cimpi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cimpi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cimpi, Parameters.Tipo_cimpi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_cimpi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_cimpi, Parameters.Cap_cimpi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers through TearOff. Later reads return the cached object and add
        ''' nothing more to the query.
        ''' </summary>
        Public ReadOnly Property NumCimp_cimpi() As WhereParameter
            Get
                If _NumCimp_cimpi_W Is Nothing Then
                    _NumCimp_cimpi_W = TearOff.NumCimp_cimpi
                End If
                Return _NumCimp_cimpi_W
            End Get
        End Property

        Public ReadOnly Property CodIns_cimpi() As WhereParameter
            Get
                If _CodIns_cimpi_W Is Nothing Then
                    _CodIns_cimpi_W = TearOff.CodIns_cimpi
                End If
                Return _CodIns_cimpi_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cimpi() As WhereParameter
            Get
                If _Tipo_cimpi_W Is Nothing Then
                    _Tipo_cimpi_W = TearOff.Tipo_cimpi
                End If
                Return _Tipo_cimpi_W
            End Get
        End Property

        Public ReadOnly Property Cap_cimpi() As WhereParameter
            Get
                If _Cap_cimpi_W Is Nothing Then
                    _Cap_cimpi_W = TearOff.Cap_cimpi
                End If
                Return _Cap_cimpi_W
            End Get
        End Property

        ''' <summary>
        ''' These caches decide whether a read registers a new parameter, so WhereClauseReset must
        ''' clear them together with the query.
        ''' </summary>
        Private _NumCimp_cimpi_W As WhereParameter = Nothing
        Private _CodIns_cimpi_W As WhereParameter = Nothing
        Private _Tipo_cimpi_W As WhereParameter = Nothing
        Private _Cap_cimpi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Flushing the query alone would leave cached parameters that the
        ''' properties keep returning without registering them again, so those conditions would stay
        ''' out of the query. Clearing only the caches would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCimp_cimpi_W = Nothing
            _CodIns_cimpi_W = Nothing
            _Tipo_cimpi_W = Nothing
            _Cap_cimpi_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Creates the clause on first access with this entity as its owner, so all where parameters
    ''' land in this entity's Query.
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
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause and shared by its cached properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCimp_cimpi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCimp_cimpi, Parameters.NumCimp_cimpi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_cimpi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_cimpi, Parameters.CodIns_cimpi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cimpi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cimpi, Parameters.Tipo_cimpi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_cimpi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_cimpi, Parameters.Cap_cimpi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Registers through TearOff on the first read only. Later reads return the same
        ''' AggregateParameter.
        ''' </summary>
        Public ReadOnly Property NumCimp_cimpi() As AggregateParameter
            Get
                If _NumCimp_cimpi_W Is Nothing Then
                    _NumCimp_cimpi_W = TearOff.NumCimp_cimpi
                End If
                Return _NumCimp_cimpi_W
            End Get
        End Property

        Public ReadOnly Property CodIns_cimpi() As AggregateParameter
            Get
                If _CodIns_cimpi_W Is Nothing Then
                    _CodIns_cimpi_W = TearOff.CodIns_cimpi
                End If
                Return _CodIns_cimpi_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cimpi() As AggregateParameter
            Get
                If _Tipo_cimpi_W Is Nothing Then
                    _Tipo_cimpi_W = TearOff.Tipo_cimpi
                End If
                Return _Tipo_cimpi_W
            End Get
        End Property

        Public ReadOnly Property Cap_cimpi() As AggregateParameter
            Get
                If _Cap_cimpi_W Is Nothing Then
                    _Cap_cimpi_W = TearOff.Cap_cimpi
                End If
                Return _Cap_cimpi_W
            End Get
        End Property

        Private _NumCimp_cimpi_W As AggregateParameter = Nothing
        Private _CodIns_cimpi_W As AggregateParameter = Nothing
        Private _Tipo_cimpi_W As AggregateParameter = Nothing
        Private _Cap_cimpi_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregate parameters for the same reason as
        ''' WhereClauseReset, so later reads register again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCimp_cimpi_W = Nothing
            _CodIns_cimpi_W = Nothing
            _Tipo_cimpi_W = Nothing
            _Cap_cimpi_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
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

#Region "Insert, Update, Delete & Load Methods"

    ''' <summary>
    ''' Passes straight through to the base. The overload that takes an Info object adds validation
    ''' and a key lookup.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub




    ''' <summary>
    ''' Passes no parameters and no WHERE text, so every row of the table is loaded. The result is
    ''' whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)

    End Function

    ''' <summary>
    ''' Builds a parameter declaration prefix from the two key values, then appends the SELECT and
    ''' the WHERE text from GetWherePrimaryKey. The delete command uses the same call, so loading
    ''' and deleting match rows by the same key.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodIns_cimpi As System.String, ByVal NumCimp_cimpi As System.Int32) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim where As String = ""

        parms.Add(Parameters.NumCimp_cimpi, NumCimp_cimpi)
        parms.Add(Parameters.CodIns_cimpi, CodIns_cimpi)

        ' The declaration text has to come before the SELECT, because the WHERE text appended
        ' below is joined after it in the same command string.
        Dim sqlParms As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        Dim sqlCmd As String = sqlParms + "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE "



        where = GetWherePrimaryKey()

        sqlCmd = sqlCmd + where

        Return MyBase.LoadFromSql(sqlCmd, parms)

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gives COM callers an instance object with the column names, because the ColumnNames
    ''' constants class is marked not visible to COM. It is created once and then reused.
    ''' </summary>
    Public Function ColumnNamesCOM() As CodigoImpostoItemProcessoColumnNames
        If (Me._columnNamesCom Is Nothing) Then
            Me._columnNamesCom = New CodigoImpostoItemProcessoColumnNames
        End If
        Return Me._columnNamesCom
    End Function
    Private _columnNamesCom As CodigoImpostoItemProcessoColumnNames

    ''' <summary>
    ''' Reads and writes the current row through the base helpers. Null handling is left to them,
    ''' and s_NumCimp_cimpi checks for null before converting.
    ''' </summary>
    Public Overridable Property NumCimp_cimpi As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCimp_cimpi, "NumCimp_cimpi"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCimp_cimpi, "NumCimp_cimpi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column that ValidaDadosNotNull requires to be non-null. Parameters declares it as
    ''' VarChar of size 10.
    ''' </summary>
    Public Overridable Property CodIns_cimpi As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodIns_cimpi, "CodIns_cimpi"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodIns_cimpi, "CodIns_cimpi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed accessor for a TinyInt column, following the same GetField pattern as the other
    ''' columns.
    ''' </summary>
    Public Overridable Property Tipo_cimpi As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_cimpi, "Tipo_cimpi"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_cimpi, "Tipo_cimpi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second required string column. Parameters declares it as VarChar of size 30.
    ''' </summary>
    Public Overridable Property Cap_cimpi As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_cimpi, "Cap_cimpi"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.Cap_cimpi, "Cap_cimpi"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The getter returns an empty string for a null column. The setter maps an empty string to a
    ''' null column, and because VB's = treats Nothing as equal to String.Empty, assigning Nothing
    ''' also nulls the column. Any other text is converted by SetIntegerAsString and stored through
    ''' the typed property.
    ''' </summary>
    Public Overridable Property s_NumCimp_cimpi As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCimp_cimpi) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCimp_cimpi, "NumCimp_cimpi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCimp_cimpi)
            Else
                Me.NumCimp_cimpi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string or Nothing nulls the column, so this accessor cannot store an empty string
    ''' as a value.
    ''' </summary>
    Public Overridable Property s_CodIns_cimpi As String
        Get
            If Me.IsColumnNull(ColumnNames.CodIns_cimpi) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIns_cimpi, "CodIns_cimpi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodIns_cimpi)
            Else
                Me.CodIns_cimpi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-string-to-null mapping, with SetByteAsString converting the text before it goes
    ''' to the typed Tipo_cimpi property.
    ''' </summary>
    Public Overridable Property s_Tipo_cimpi As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_cimpi) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_cimpi, "Tipo_cimpi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Tipo_cimpi)
            Else
                Me.Tipo_cimpi = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as s_CodIns_cimpi, but for the Cap_cimpi column.
    ''' </summary>
    Public Overridable Property s_Cap_cimpi As String
        Get
            If Me.IsColumnNull(ColumnNames.Cap_cimpi) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cap_cimpi, "Cap_cimpi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Cap_cimpi)
            Else
                Me.Cap_cimpi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Source Repository Implementation"

    ''' <summary>
    ''' Builds the column list and the placeholders from the same loop over cmd.Parameters, so the
    ''' columns and "?" marks always have the same count and order. With the four parameters from
    ''' CreateParameters, the text becomes INSERT INTO [CodigoImpostoItemProcesso]
    ''' ([NumCimp_cimpi],[CodIns_cimpi],[Tipo_cimpi],[Cap_cimpi]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New Command()
        Dim ParametersText As StringBuilder = New StringBuilder()
        Dim ValuesText As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            ParametersText.Append("[")
            ParametersText.Append(param.Name.Replace("@", ""))
            ParametersText.Append("],")
            ValuesText.Append("?,")

        Next


        ' ToString(0, Length - 1) removes the trailing comma. CreateParameters always appends four
        ' parameters, so neither builder is empty at this point.
        cmd.CommandText = String.Format("INSERT INTO [{0}] " & "({1}) VALUES ({2})  ", Me.QuerySource, ParametersText.ToString(0, ParametersText.Length - 1), ValuesText.ToString(0, ValuesText.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same four parameters as the insert command. GetSQLUpdate in the base class turns
    ''' that collection into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' This append order fixes the column and placeholder order of the insert text. A column added
    ''' to the table needs a line here, a Parameters entry, a ColumnNames constant and a MyFields
    ''' slot.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumCimp_cimpi)

        cmd.Parameters.Append(Parameters.CodIns_cimpi)

        cmd.Parameters.Append(Parameters.Tipo_cimpi)

        cmd.Parameters.Append(Parameters.Cap_cimpi)


    End Sub


    ''' <summary>
    ''' Carries only the two key parameters. The declaration prefix goes first and the DELETE with
    ''' the key WHERE text is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim deleteText As New StringBuilder()
        Dim cmd As New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumCimp_cimpi)
        cmd.Parameters.Append(Parameters.CodIns_cimpi)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' Names the key columns, with CodIns_cimpi first. The parameter lists built elsewhere put
    ''' NumCimp_cimpi first.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim str() As String = {"CodIns_cimpi", "NumCimp_cimpi"}
        Return str

    End Function


    ''' <summary>
    ''' Positions the cursor rather than returning a row. Index 0 or below rewinds to the first row.
    ''' Otherwise it rewinds and moves forward Index times, so Index 3 runs the loop for i = 0 to 2
    ''' and the cursor ends on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount steps forward once per row after the first, so the
        ' cursor ends on the last row. For example, RowCount 5 and Index 7 makes four
        ' MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            Dim Count As Integer = Me.RowCount - 2
            For i = 0 To Count
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                Dim i As Integer
                Dim Count As Integer = Index - 1

                For i = 0 To Count
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub


#End Region

#Region "Data Value Added"

    ''' <summary>
    ''' The proxy is passed to Query.SetJoins only when it is created, so every later read returns
    ''' the same proxy the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per wrapper and shared by the cached join properties below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCimp_cimpi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCimp_cimpi) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCimp_cimpi)
                    Else
                        where = New JoinCondition(ColumnNames.NumCimp_cimpi, Parameters.NumCimp_cimpi, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoImpostoItemProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_cimpi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_cimpi) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodIns_cimpi)
                    Else
                        where = New JoinCondition(ColumnNames.CodIns_cimpi, Parameters.CodIns_cimpi, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoImpostoItemProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cimpi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cimpi) Then
                        where = Me._clause.JoinConditions(ColumnNames.Tipo_cimpi)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_cimpi, Parameters.Tipo_cimpi, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoImpostoItemProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_cimpi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_cimpi) Then
                        where = Me._clause.JoinConditions(ColumnNames.Cap_cimpi)
                    Else
                        where = New JoinCondition(ColumnNames.Cap_cimpi, Parameters.Cap_cimpi, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoImpostoItemProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class


        ''' <summary>
        ''' Caches the condition in this wrapper. Even without the cache, TearOff would return the
        ''' stored condition rather than a new one.
        ''' </summary>
        Public ReadOnly Property NumCimp_cimpi() As JoinCondition
            Get
                If _NumCimp_cimpi_J Is Nothing Then
                    _NumCimp_cimpi_J = TearOff.NumCimp_cimpi
                End If
                Return _NumCimp_cimpi_J
            End Get
        End Property

        Public ReadOnly Property CodIns_cimpi() As JoinCondition
            Get
                If _CodIns_cimpi_J Is Nothing Then
                    _CodIns_cimpi_J = TearOff.CodIns_cimpi
                End If
                Return _CodIns_cimpi_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cimpi() As JoinCondition
            Get
                If _Tipo_cimpi_J Is Nothing Then
                    _Tipo_cimpi_J = TearOff.Tipo_cimpi
                End If
                Return _Tipo_cimpi_J
            End Get
        End Property

        Public ReadOnly Property Cap_cimpi() As JoinCondition
            Get
                If _Cap_cimpi_J Is Nothing Then
                    _Cap_cimpi_J = TearOff.Cap_cimpi
                End If
                Return _Cap_cimpi_J
            End Get
        End Property

        Private _NumCimp_cimpi_J As JoinCondition = Nothing
        Private _CodIns_cimpi_J As JoinCondition = Nothing
        Private _Tipo_cimpi_J As JoinCondition = Nothing
        Private _Cap_cimpi_J As JoinCondition = Nothing

        ''' <summary>
        ''' Passes the column name straight to the JoinParameter, which adds it to the results taken
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions. The cached _J fields in this wrapper are set
        ''' back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCimp_cimpi_J = Nothing
            Me._CodIns_cimpi_J = Nothing
            Me._Tipo_cimpi_J = Nothing
            Me._Cap_cimpi_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _join As JoinCondition = Nothing
            Dim key As String

            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                _join = Me._joinparameter.JoinConditions(key)
            Else
                _join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_join)
            End If

            Return _join
        End Function

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer so that it returns a new JoinClause for a known alias and
        ''' Nothing for an unknown one, so callers must test the result for Nothing before using it.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class
#End Region

#Region "Validates ONCHANGE FIELD"

    ''' <summary>
    ''' Runs only the not-null check. Throw inside Catch rethrows the same exception with its stack
    ''' trace, so callers see ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(objCodigoImpostoItemProcessoInfo As CodigoImpostoItemProcessoInfo)

        Try

            ValidaDadosNotNull(objCodigoImpostoItemProcessoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' The body is empty, so both Delete overloads get past this call with no checks made on the
    ''' key values.
    ''' </summary>
    Private Sub ValidaDELETE(CodIns_cimpi As System.String, NumCimp_cimpi As System.Int32)

    End Sub

    ''' <summary>
    ''' Checks only the two string fields and collects every missing name, each followed by a comma.
    ''' If both are Nothing, ExceptionValoresInvalidos receives "CodIns_cimpi,Cap_cimpi,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCodigoImpostoItemProcessoInfo As CodigoImpostoItemProcessoInfo)
        Dim notNull As String = ""

        Try

            If objCodigoImpostoItemProcessoInfo.CodIns_cimpi Is Nothing Then notNull &= "CodIns_cimpi,"
            If objCodigoImpostoItemProcessoInfo.Cap_cimpi Is Nothing Then notNull &= "Cap_cimpi,"

            If Not notNull = "" Then
                Throw New ExceptionValoresInvalidos("", notNull)
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#Region "New Insert, Update, Delete"

    ''' <summary>
    ''' Works as an upsert on the loaded rows. If rows are loaded and FindByPrimaryKey finds the
    ''' key, the found row is overwritten. If the key is not found, or nothing is loaded, a new row
    ''' is added first. In every case all four columns are then copied into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(objCodigoImpostoItemProcessoInfo As CodigoImpostoItemProcessoInfo)

        Try

            ValidaDados(objCodigoImpostoItemProcessoInfo)

            If Not Me.RowCount = 0 Then
                FindByPrimaryKey(objCodigoImpostoItemProcessoInfo)
                ' EOF after the search means no loaded row has this key, so only then is a row
                ' added. Without this test an existing key would get a second row.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            NumCimp_cimpi = objCodigoImpostoItemProcessoInfo.NumCimp_cimpi
            CodIns_cimpi = objCodigoImpostoItemProcessoInfo.CodIns_cimpi
            Tipo_cimpi = objCodigoImpostoItemProcessoInfo.Tipo_cimpi
            Cap_cimpi = objCodigoImpostoItemProcessoInfo.Cap_cimpi

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates before the base insert, so a missing required string stops the call before any
    ''' database work.
    ''' </summary>
    Public Sub Insert(objCodigoImpostoItemProcessoInfo As CodigoImpostoItemProcessoInfo)

        Try

            ValidaDados(objCodigoImpostoItemProcessoInfo)
            MyBase.Insert(objCodigoImpostoItemProcessoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: the not-null check runs first, then the base Alter.
    ''' </summary>
    Public Sub Alter(objCodigoImpostoItemProcessoInfo As CodigoImpostoItemProcessoInfo)

        Try

            ValidaDados(objCodigoImpostoItemProcessoInfo)
            MyBase.Alter(objCodigoImpostoItemProcessoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info object that carries only the key fields and passes it to the other overload,
    ''' which reads only those fields.
    ''' </summary>
    Public Overloads Sub Delete(CodIns_cimpi As System.String, NumCimp_cimpi As System.Int32)

        Try

            ValidaDELETE(CodIns_cimpi, NumCimp_cimpi)

            Dim pk As CodigoImpostoItemProcessoInfo = New CodigoImpostoItemProcessoInfo
            pk.NumCimp_cimpi = NumCimp_cimpi
            pk.CodIns_cimpi = CodIns_cimpi

            Delete(pk)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base first. If rows are loaded, it also removes the matching row from
    ''' the view and accepts that change, so the in-memory set matches the table. The position and
    ''' filter are saved before FindByPrimaryKey moves the cursor, and they are restored afterwards.
    ''' </summary>
    Public Overloads Sub Delete(objCodigoImpostoItemProcessoInfo As CodigoImpostoItemProcessoInfo)

        Dim ent As CodigoImpostoItemProcesso = New CodigoImpostoItemProcesso

        Try

            ValidaDELETE(objCodigoImpostoItemProcessoInfo.CodIns_cimpi, objCodigoImpostoItemProcessoInfo.NumCimp_cimpi)

            MyBase.Delete(objCodigoImpostoItemProcessoInfo)

            If Not Me.RowCount = 0 Then

                MyBase.ArmazenarPosicaoEFiltro()

                Dim pk As CodigoImpostoItemProcessoInfo = New CodigoImpostoItemProcessoInfo
                pk.NumCimp_cimpi = objCodigoImpostoItemProcessoInfo.NumCimp_cimpi
                pk.CodIns_cimpi = objCodigoImpostoItemProcessoInfo.CodIns_cimpi

                FindByPrimaryKey(pk)
                ' A key that is not among the loaded rows leaves the view alone. Only the base
                ' delete applies.
                If Me.DefaultView.EOF = False Then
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
    ''' Returns an Info with default field values when the view is at BOF or EOF, which is
    ''' the case with no current row. When a row is current it copies that row.
    ''' </summary>
    Public Function GetInfoData() As CodigoImpostoItemProcessoInfo

        Dim objCodigoImpostoItemProcessoInfo As CodigoImpostoItemProcessoInfo = New CodigoImpostoItemProcessoInfo

        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objCodigoImpostoItemProcessoInfo.NumCimp_cimpi = NumCimp_cimpi
            objCodigoImpostoItemProcessoInfo.CodIns_cimpi = CodIns_cimpi
            objCodigoImpostoItemProcessoInfo.Tipo_cimpi = Tipo_cimpi
            objCodigoImpostoItemProcessoInfo.Cap_cimpi = Cap_cimpi

        End If

        Return objCodigoImpostoItemProcessoInfo

    End Function

#End Region

#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters


        Public Shared ReadOnly Property NumCimp_cimpi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimp_cimpi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodIns_cimpi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_cimpi", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_cimpi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cimpi", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_cimpi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_cimpi", SqlDbType.VarChar, 30)
            End Get
        End Property


    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Returns the same names as the ColumnNames constants, but through instance properties that
    ''' COM clients can read. The two classes must be kept in step.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class CodigoImpostoItemProcessoColumnNames
        Public ReadOnly Property NumCimp_cimpi As String
            Get
                Return "NumCimp_cimpi"
            End Get
        End Property
        Public ReadOnly Property CodIns_cimpi As String
            Get
                Return "CodIns_cimpi"
            End Get
        End Property
        Public ReadOnly Property Tipo_cimpi As String
            Get
                Return "Tipo_cimpi"
            End Get
        End Property
        Public ReadOnly Property Cap_cimpi As String
            Get
                Return "Cap_cimpi"
            End Get
        End Property
    End Class
    ''' <summary>
    ''' These constants are the keys for null checks, where and aggregate parameters, and join
    ''' condition lookups, so renaming one changes how all of those find their column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const NumCimp_cimpi As String = "NumCimp_cimpi"
        Public Const CodIns_cimpi As String = "CodIns_cimpi"
        Public Const Tipo_cimpi As String = "Tipo_cimpi"
        Public Const Cap_cimpi As String = "Cap_cimpi"
    End Class

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' One Field slot per column. The typed properties pass each slot to GetField together with the
    ''' matching column name.
    ''' </summary>
    Private Class MyFields
        Public Property NumCimp_cimpi As Field
        Public Property CodIns_cimpi As Field
        Public Property Tipo_cimpi As Field
        Public Property Cap_cimpi As Field

    End Class
#End Region

End Class
