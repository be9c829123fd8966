' Maps one table, whose name is set in QuerySource by the constructor, onto a row-cursor entity
' built on SqlClientEntity. Rows are loaded with text SQL whose parameters come from the nested
' Parameters factory, and the same factory supplies the insert, update and delete commands the
' base class asks for. Typed properties read and write the current row, and the s_ properties
' offer a string view where an empty string means a null column. The nested Where, Aggregate and
' Join classes register their parameters on the base Query object, each caching its own instance
' so repeated access reuses it until reset. The CRUD methods take an Info object, validate it,
' delegate to the base class and then keep the locally loaded rows in step.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is only used through a derived class; every SQL statement built here
''' takes its table name from QuerySource.
''' </summary>
Public MustInherit Class _VinculoTabelaWorkFlow
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Constructores"
    Public Sub New()
        ' Every SQL builder below puts this value inside square brackets as the table name, so it
        ' has to be set before any load or command is built.
        Me.QuerySource = "VinculoTabelaWorkFlow"
    End Sub
#End Region

#Region "Functions.Public"

    ''' <summary>
    ''' Adds a row with no checks; the overload taking an Info object below adds the key lookup.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim [paramArray] As System.Collections.Specialized.ListDictionary = Nothing

        ' No parameter list is passed and there is no WHERE clause, so every row of the table is
        ' loaded; the Boolean comes straight from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the text in three parts: parameter declarations from CriaDeclaracaoParametros, then
    ''' the SELECT ending in "WHERE ", then the key predicate from GetWherePrimaryKey appended in
    ''' the return statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_vtwf As Integer) As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim where As String = ""

        ' The dictionary is keyed by the ADODB Parameter object, and the key value is its entry.
        parameters.Add(_VinculoTabelaWorkFlow.Parameters.Num_vtwf, Num_vtwf)

        Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point where is still empty, so the statement ends with "WHERE " and the
        ' predicate is added only on the return line.
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where + ""

        where = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql((strSQL + where), parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and then reused, so every caller of this entity gets
    ''' the same instance.
    ''' </summary>
    Private awp As _VinculoTabelaWorkFlow.VinculoTabelaWorkFlowColumnNames
    Public Function ColumnNamesCOM() As _VinculoTabelaWorkFlow.VinculoTabelaWorkFlowColumnNames
        If awp Is Nothing Then
            awp = New _VinculoTabelaWorkFlow.VinculoTabelaWorkFlowColumnNames()
        End If
        Return awp
    End Function

#End Region

#Region "Functions.Columns"

    ''' <summary>
    ''' Holds one Field slot per column; every typed accessor passes its slot together with the
    ''' column name to GetField.
    ''' </summary>
    Private fields As _VinculoTabelaWorkFlow.MyFields = New _VinculoTabelaWorkFlow.MyFields()
    Public Overridable Property Num_vtwf() As Integer
        Get
            ' Reads the value from the current row of the loaded set, so the cursor position
            ' decides which row's value comes back.
            Return MyBase.GetInteger(Me.GetField(fields.Num_vtwf, "Num_vtwf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.Num_vtwf, "Num_vtwf"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_vtwf() As Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.Tipo_vtwf, "Tipo_vtwf"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.GetField(fields.Tipo_vtwf, "Tipo_vtwf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_vtwf. A null column reads as an empty string, and writing an empty string
    ''' sets the column to null instead of converting it.
    ''' </summary>
    Public Overridable Property s_Num_vtwf() As String
        Get
            If MyBase.IsColumnNull("Num_vtwf") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_vtwf, "Num_vtwf"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_vtwf")
                Exit Property
            End If
            ' Any other text is converted by SetIntegerAsString and then assigned through the
            ' Num_vtwf property, so an override of that property also runs here; for example "5"
            ' ends up as the integer 5 on the current row.
            Num_vtwf = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_Num_vtwf, but the text is converted by the Byte
    ''' helpers because the column is TinyInt.
    ''' </summary>
    Public Overridable Property s_Tipo_vtwf() As String
        Get
            If MyBase.IsColumnNull("Tipo_vtwf") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(Me.GetField(fields.Tipo_vtwf, "Tipo_vtwf"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_vtwf")
                Exit Property
            End If
            Tipo_vtwf = MyBase.SetByteAsString(Value)
        End Set
    End Property

#End Region

#Region "WhereParameter.Properties"
    ''' <summary>
    ''' Created lazily and bound to this entity. The same WhereClause is kept for the entity's
    ''' lifetime, so its cached parameters stay registered until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "AggregateParameter.Properties"

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Lazily creates one AggregateClause bound to this entity and returns that same instance on
    ''' every later read.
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

#Region "SqlCommands"

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim strFields As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            strFields.Append("[")
            strFields.Append(parameter.Name.Replace("@", ""))
            strFields.Append("],")
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma from both lists; CreateParameters
        ' always appends two parameters, so there is always a comma to remove.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' The SET and WHERE text comes from the base GetSQLUpdate, built from the same two
        ' parameters as the insert.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, and its declaration is put in front of the DELETE, whose
    ''' predicate comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_VinculoTabelaWorkFlow.Parameters.Num_vtwf)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order here fixes the order of the positional "?" placeholders in the insert
    ''' statement.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_VinculoTabelaWorkFlow.Parameters.Num_vtwf)
        cmd.Parameters.Append(_VinculoTabelaWorkFlow.Parameters.Tipo_vtwf)
    End Sub

    ''' <summary>
    ''' Num_vtwf is the only key column reported to the base class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim columns As String() = {"Num_vtwf"}
        Return columns
    End Function

    '
    ' Navega pela colecao de linhas usando indices.
    '
    Public Sub Item(ByVal Index As Integer)
        ' Any index at or past RowCount rewinds and then steps RowCount - 1 times, which
        ' leaves the cursor on the last row. An index of 0 or below stays on the first row.
        ' Otherwise the cursor moves Index times from the first row, so Index 2 lands on the
        ' third row. The cost grows with the index.
        If Index >= Me.RowCount Then
            ' With an empty set, every index, including 0, takes this branch, and the loop from 0
            ' to -2 does not run, so the cursor is simply rewound.
            Me.Rewind()

            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Joins"

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first access and handed once to Query.SetJoins, so join clauses later reached
    ''' through this proxy are part of that query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "Funções auxiliares"
    ''' <summary>
    ''' Runs first in AddNew, Insert and Alter, so an exception thrown here stops the call before
    ''' any row or table change.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVinculoTabelaWorkFlowInfo As VinculoTabelaWorkFlowInfo)
        Try
            ValidaDadosNotNull(objVinculoTabelaWorkFlowInfo)
        Catch err As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_vtwf As Integer)
    End Sub

    ''' <summary>
    ''' Any message gathered in strErro is raised as ExceptionValoresInvalidos; when strErro stays
    ''' empty the data passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVinculoTabelaWorkFlowInfo As VinculoTabelaWorkFlowInfo)
        Dim strErro As String = ""
        Try

            If (strErro <> "") Then
                Throw New ExceptionValoresInvalidos(, strErro)
            End If
        Catch err As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "CRUD"

    ''' <summary>
    ''' If rows are loaded, the key is looked up first. When a match is found the cursor stays on
    ''' that row and its fields are overwritten, so the same Num_vtwf never adds a second local row.
    ''' When there is no match (EOF), or nothing is loaded, a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVinculoTabelaWorkFlowInfo As VinculoTabelaWorkFlowInfo)
        Try
            ValidaDados(objVinculoTabelaWorkFlowInfo)
            If RowCount <> 0 Then
                Me.FindByPrimaryKey(objVinculoTabelaWorkFlowInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments go to whatever row is current, either the new one or the match
            ' found above.
            Me.Num_vtwf = objVinculoTabelaWorkFlowInfo.Num_vtwf
            Me.Tipo_vtwf = objVinculoTabelaWorkFlowInfo.Tipo_vtwf

        Catch err As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objVinculoTabelaWorkFlowInfo As VinculoTabelaWorkFlowInfo)
        Try
            ValidaDados(objVinculoTabelaWorkFlowInfo)
            ' The Info object is validated, then passed as it is to the base Insert.
            MyBase.Insert(objVinculoTabelaWorkFlowInfo)
        Catch err As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objVinculoTabelaWorkFlowInfo As VinculoTabelaWorkFlowInfo)
        Try
            ValidaDados(objVinculoTabelaWorkFlowInfo)
            ' Same order as Insert: validation first, then the base Alter with the same Info
            ' object.
            MyBase.Alter(objVinculoTabelaWorkFlowInfo)
        Catch err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object with only Num_vtwf set, so Tipo_vtwf keeps its default, and passes it
    ''' to the overload below.
    ''' </summary>
    Public Sub Delete(ByVal Num_vtwf As Integer)
        Try
            ValidaDELETE(Num_vtwf)
            Dim objVinculoTabelaWorkFlowInfo As VinculoTabelaWorkFlowInfo = New VinculoTabelaWorkFlowInfo()

            objVinculoTabelaWorkFlowInfo.Num_vtwf = Num_vtwf

            Me.Delete(objVinculoTabelaWorkFlowInfo)
        Catch err As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objVinculoTabelaWorkFlowInfo As VinculoTabelaWorkFlowInfo)
        Dim objVinculoTabelaWorkFlow As VinculoTabelaWorkFlow = New VinculoTabelaWorkFlow()

        Try
            ValidaDELETE(objVinculoTabelaWorkFlowInfo.Num_vtwf)
            ' The base delete runs first; the steps below only remove the matching row from the
            ' rows already loaded in memory.
            MyBase.Delete(objVinculoTabelaWorkFlowInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the view, so the current
                ' position and filter are saved first and restored at the end.
                Me.ArmazenarPosicaoEFiltro()

                Dim objVinculoTabelaWorkFlowBusca As VinculoTabelaWorkFlowInfo = New VinculoTabelaWorkFlowInfo()

                objVinculoTabelaWorkFlowBusca.Num_vtwf = objVinculoTabelaWorkFlowInfo.Num_vtwf

                ' The search object carries only Num_vtwf, because that is the key used for the
                ' lookup.
                MyBase.FindByPrimaryKey(objVinculoTabelaWorkFlowBusca)

                If (Not Me.DefaultView.EOF) Then
                    ' adAffectCurrent limits the delete and the accept to the row found by the
                    ' lookup; other loaded rows stay as they were.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object through the typed properties, so any overrides
    ''' of Num_vtwf and Tipo_vtwf apply.
    ''' </summary>
    Public Function GetInfoData() As VinculoTabelaWorkFlowInfo
        Dim objVinculoTabelaWorkFlowInfo As VinculoTabelaWorkFlowInfo = New VinculoTabelaWorkFlowInfo()

        ' Fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objVinculoTabelaWorkFlowInfo.Num_vtwf = Me.Num_vtwf

            objVinculoTabelaWorkFlowInfo.Tipo_vtwf = Me.Tipo_vtwf
        End If
        Return objVinculoTabelaWorkFlowInfo
    End Function
#End Region

#Region "Parameters"


    ''' <summary>
    ''' Every read calls CriaADODBAParameter again instead of returning a stored field. The SQL
    ''' types, Int and TinyInt, match the Integer and Byte properties, and the names keep the "@"
    ''' that GetInsertCommand and the join code strip off.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Num_vtwf() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_vtwf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_vtwf() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_vtwf", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Constants with the bare column names (the parameter names without "@"), used by the where
    ''' and aggregate tear-offs.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_vtwf As String = "Num_vtwf"
        Public Const Tipo_vtwf As String = "Tipo_vtwf"

    End Class
#End Region

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Returns the same names as ColumnNames, but through instance properties on a ComClass,
    ''' reached through ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class VinculoTabelaWorkFlowColumnNames

        Public ReadOnly Property Num_vtwf() As String
            Get
                Return "Num_vtwf"
            End Get
        End Property
        Public ReadOnly Property Tipo_vtwf() As String
            Get
                Return "Tipo_vtwf"
            End Get
        End Property
    End Class

#End Region

#Region "MyFields"
    ''' <summary>
    ''' Only holds the Field slots; what fills them is decided in GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Num_vtwf As UAUADODB.Field
        Public Property Tipo_vtwf As UAUADODB.Field
    End Class
#End Region
#Region "WhereClause"

    ''' <summary>
    ''' The tear-off builds and registers a new WhereParameter on every read, while this class keeps
    ''' the first one for each column. So Where.Num_vtwf registers once however often it is read,
    ''' but reading TearOff.Num_vtwf directly adds another parameter each time.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_vtwf() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(_VinculoTabelaWorkFlow.ColumnNames.Num_vtwf, _VinculoTabelaWorkFlow.Parameters.Num_vtwf)
                    ' Registered under this entity's QuerySource, so the condition is tied to this
                    ' table's name when the query is built.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Tipo_vtwf() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(_VinculoTabelaWorkFlow.ColumnNames.Tipo_vtwf, _VinculoTabelaWorkFlow.Parameters.Tipo_vtwf)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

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

        Public ReadOnly Property Num_vtwf() As WhereParameter
            Get
                If _Num_vtwf_W Is Nothing Then
                    _Num_vtwf_W = TearOff.Num_vtwf
                End If
                Return _Num_vtwf_W
            End Get
        End Property

        Public ReadOnly Property Tipo_vtwf() As WhereParameter
            Get
                If _Tipo_vtwf_W Is Nothing Then
                    _Tipo_vtwf_W = TearOff.Tipo_vtwf
                End If
                Return _Tipo_vtwf_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the query together. Without the flush
        ''' the query would keep old filters, and without clearing the caches a later read would
        ''' return a parameter that is no longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_vtwf_W = Nothing
            _Tipo_vtwf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
        Private _Num_vtwf_W As WhereParameter = Nothing
        Private _Tipo_vtwf_W As WhereParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Same lazy-cache pattern as WhereClause; these parameters are registered on the query without
    ''' a table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_vtwf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vtwf, Parameters.Num_vtwf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Tipo_vtwf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_vtwf, Parameters.Tipo_vtwf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property Num_vtwf() As AggregateParameter
            Get
                If _Num_vtwf_W Is Nothing Then
                    _Num_vtwf_W = TearOff.Num_vtwf
                End If
                Return _Num_vtwf_W
            End Get
        End Property

        Public ReadOnly Property Tipo_vtwf() As AggregateParameter
            Get
                If _Tipo_vtwf_W Is Nothing Then
                    _Tipo_vtwf_W = TearOff.Tipo_vtwf
                End If
                Return _Tipo_vtwf_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the query together, so the next read
        ''' of a property registers a fresh one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_vtwf_W = Nothing
            _Tipo_vtwf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_vtwf_W As AggregateParameter = Nothing
        Private _Tipo_vtwf_W As AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps a JoinParameter taken from JoinsProxy. The proxy builds a new JoinClause on each
    ''' lookup, so these cached fields last only for one wrapper, while the JoinConditions
    ''' dictionary is what stops duplicate conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together, so a later property read
        ''' builds new conditions instead of returning removed ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_vtwf_J = Nothing
            _Tipo_vtwf_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim strJoin As String
            If (FromJoinClause Is Nothing) Then
                strJoin = ColumnParameter.Name.Replace("@", "")
            Else
                strJoin = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If (_joinparameter.JoinConditions.ContainsKey(strJoin)) Then
                Return _joinparameter.JoinConditions.Item(strJoin)
            End If

            Dim join As JoinCondition = New JoinCondition(strJoin, ColumnParameter, Nothing, Operand)

            _joinparameter.AddJoinCondition(join)

            Return join
        End Function

        Public ReadOnly Property Num_vtwf() As JoinCondition
            Get
                If (Me._Num_vtwf_J Is Nothing) Then
                    Me._Num_vtwf_J = TearOff.Num_vtwf
                End If

                Return Me._Num_vtwf_J
            End Get
        End Property

        Public ReadOnly Property Tipo_vtwf() As JoinCondition
            Get
                If (Me._Tipo_vtwf_J Is Nothing) Then
                    Me._Tipo_vtwf_J = TearOff.Tipo_vtwf
                End If

                Return Me._Tipo_vtwf_J
            End Get
        End Property

#Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Keyed by the bare column name, the same key AddJoinCondition uses when
            ''' FromJoinClause is Nothing, so both routes share one condition per column.
            ''' </summary>
            Public ReadOnly Property Num_vtwf() As Talledex.UAU.DAL.JoinCondition
                Get
                    If (_clause.JoinConditions.ContainsKey("Num_vtwf")) Then
                        Return _clause.JoinConditions.Item("Num_vtwf")
                    End If

                    ' A new condition is built with the Equal operand and the table name, and it
                    ' is added only when the key was not already present.
                    Dim join As JoinCondition = New JoinCondition("Num_vtwf", _VinculoTabelaWorkFlow.Parameters.Num_vtwf, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoTabelaWorkFlow")
                    _clause.AddJoinCondition(join)

                    Return join
                End Get
            End Property


            Public ReadOnly Property Tipo_vtwf() As Talledex.UAU.DAL.JoinCondition
                Get
                    If (_clause.JoinConditions.ContainsKey("Tipo_vtwf")) Then
                        Return _clause.JoinConditions.Item("Tipo_vtwf")
                    End If

                    Dim join As JoinCondition = New JoinCondition("Tipo_vtwf", _VinculoTabelaWorkFlow.Parameters.Tipo_vtwf, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoTabelaWorkFlow")
                    _clause.AddJoinCondition(join)

                    Return join
                End Get
            End Property


            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Private _Num_vtwf_J As JoinCondition = Nothing
        Private _Tipo_vtwf_J As JoinCondition = Nothing

    End Class
#End Region

#Region "Join Proxy"

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' Returns a new JoinClause over the stored parameter on each read, or Nothing for an
        ''' unknown alias, so callers have to test the result before using it.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class
#End Region

End Class
