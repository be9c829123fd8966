' Maps the SituacaoMilitar table onto a SqlClientEntity subclass with two string columns,
' Codigo_SitM (the key) and Descricao_SitM. Rows are loaded by full scan or by key, and columns
' are read and written through cached Field handles. ADODB insert, update and delete commands are
' built from the Parameters class. Where, Aggregate and Joins lazily create clause objects whose
' column properties register a parameter or condition on the entity's Query and cache it. The
' Info-based AddNew, Insert and Alter overloads run ValidaDados before acting, Delete also removes
' the matching loaded row, and GetInfoData copies the current row back out.
Option Strict
Imports System.Data.Odbc
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL.DynamicQuery

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so instances come only from a derived class; all table access goes through the
''' QuerySource set in the constructor.
''' </summary>
Public MustInherit Class _SituacaoMilitar
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field handle per column; each property access passes the handle together with the
    ''' column name to GetField.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' Every generated statement and every Where parameter uses QuerySource as the table name,
        ' so changing it retargets all of them together.
        Me.QuerySource = "SituacaoMilitar"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim lista As ListDictionary = Nothing
        ' No parameters are needed, so the parameter list is Nothing and the whole table is
        ' loaded; adCmdText runs the text as given.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lista, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_SitM As String) As Boolean
        ' The key value is stored under the Codigo_SitM parameter so that CriaDeclaracaoParametros
        ' can build the declaration text that must precede the SELECT.
        Dim lista As New ListDictionary
        Dim strWhere As String = ""
        lista.Add(Parameters.Codigo_SitM, Codigo_SitM)
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lista)
        ' strWhere is still empty here, so this line leaves the statement ending in "WHERE "; the
        ' key condition is only added on the return line, giving "SELECT * FROM [SituacaoMilitar]
        ' WHERE " followed by GetWherePrimaryKey's text.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql & strWhere, lista, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this entity's Query; every condition is registered under the
    ''' entity's QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then reused, so all cached parameters go through one tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        <ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
		
            ''' <summary>
            ''' Each read creates and registers a new WhereParameter, so reading this twice adds two
            ''' conditions to the Query; the caching properties on WhereClause exist to avoid that.
            ''' </summary>
            Public ReadOnly Property Codigo_SitM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_SitM, Parameters.Codigo_SitM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_SitM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_SitM, Parameters.Descricao_SitM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

            ''' <summary>
            ''' The first read registers the condition through TearOff and caches it; later reads
            ''' return the same object, so the Query gains only one condition for this column until
            ''' WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property Codigo_SitM() As WhereParameter 
                Get
                    If _Codigo_SitM_W Is Nothing Then
                        _Codigo_SitM_W = TearOff.Codigo_SitM
                    End If
                    Return _Codigo_SitM_W
                End Get
            End Property

            Public ReadOnly Property Descricao_SitM() As WhereParameter 
                Get
                    If _Descricao_SitM_W Is Nothing Then
                        _Descricao_SitM_W = TearOff.Descricao_SitM
                    End If
                    Return _Descricao_SitM_W
                End Get
            End Property

            Private _Codigo_SitM_W As WhereParameter = Nothing
            Private _Descricao_SitM_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the cached parameters and the Query's where list; clearing only one side
		''' would leave the cache handing back parameters the flushed Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_SitM_W = Nothing
		_Descricao_SitM_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' One WhereClause per entity, created on first use, so its cached parameters persist across
    ''' reads.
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
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates; parameters are added to the Query without a query
    ''' source.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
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
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        ''' <summary>
        ''' Like the where tear-off, every read appends a fresh AggregateParameter; use the cached
        ''' property on AggregateClause to add a column once.
        ''' </summary>
        Public ReadOnly Property Codigo_SitM() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_SitM, Parameters.Codigo_SitM)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Descricao_SitM() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_SitM, Parameters.Descricao_SitM)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


			Private _clause as AggregateClause
        End Class
#End Region	

        Public ReadOnly Property Codigo_SitM() As AggregateParameter 
            Get
                If _Codigo_SitM_W Is Nothing Then
                    _Codigo_SitM_W = TearOff.Codigo_SitM
                End If
                Return _Codigo_SitM_W
            End Get
        End Property

        Public ReadOnly Property Descricao_SitM() As AggregateParameter 
            Get
                If _Descricao_SitM_W Is Nothing Then
                    _Descricao_SitM_W = TearOff.Descricao_SitM
                End If
                Return _Descricao_SitM_W
            End Get
        End Property

		Private _Codigo_SitM_W As AggregateParameter = Nothing
		Private _Descricao_SitM_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cache and flushes the Query's aggregates together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_SitM_W = Nothing
		_Descricao_SitM_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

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

#Region "Parameters"
		
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter, giving a VarChar parameter whose size is 2 here and
        ''' 30 for Descricao_SitM; the name with "@" removed doubles as the column name in
        ''' GetInsertCommand.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_SitM() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_SitM", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_SitM() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_SitM", SqlDbType.VarChar, 30)
            End Get
        End Property

    End Class	
#End Region	

        
#Region "Column Names Com"
    ''' <summary>
    ''' Lazy instance for COM callers, who cannot see ColumnNames because it is ComVisible(False)
    ''' and exposes only constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As SituacaoMilitarColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New SituacaoMilitarColumnNames
        End If
        Return _columnNamesCOM
    End Function

    Private _columnNamesCOM As SituacaoMilitarColumnNames

    <ComClass()> _
    Public Class SituacaoMilitarColumnNames

        Public ReadOnly Property Codigo_SitM() As String
            Get
                Return "Codigo_SitM"
            End Get
        End Property

        Public ReadOnly Property Descricao_SitM() As String
            Get
                Return "Descricao_SitM"
            End Get
        End Property

    End Class
#End Region	

#Region "Column Names"
    ''' <summary>
    ''' These constants are the keys passed to GetField, IsColumnNull, SetColumnNull and the where,
    ''' aggregate and join parameters, so they must match the table's column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Codigo_SitM As String = "Codigo_SitM"
        Public Const Descricao_SitM As String = "Descricao_SitM"

    End Class	
#End Region		

#Region "Fields"
    ''' <summary>
    ''' Field handles start as Nothing and are supplied to GetField by the typed properties.
    ''' </summary>
    Private Class MyFields
        Private _Codigo_SitM As Field
        Private _Descricao_SitM As Field

        Public Property Codigo_SitM() As Field
            Get
                Return _Codigo_SitM
            End Get
            Set(ByVal value As Field)
                _Codigo_SitM = value
            End Set
        End Property

        Public Property Descricao_SitM() As Field
            Get
                Return _Descricao_SitM
            End Get
            Set(ByVal value As Field)
                _Descricao_SitM = value
            End Set
        End Property
    End Class
#End Region

#Region "Properties" 
	
    ''' <summary>
    ''' Typed access through GetString and SetString on the column's Field handle.
    ''' </summary>
    Public Overridable Property Codigo_SitM As String
        Get
            Return Me.GetString(Me.GetField(fields.Codigo_SitM, ColumnNames.Codigo_SitM))
        End Get
        Set(Value As String)
            Me.SetString(Me.GetField(fields.Codigo_SitM, ColumnNames.Codigo_SitM), value)
        End Set
    End Property

    Public Overridable Property Descricao_SitM As String
        Get
            Return Me.GetString(Me.GetField(fields.Descricao_SitM, ColumnNames.Descricao_SitM))
        End Get
        Set(Value As String)
            Me.SetString(Me.GetField(fields.Descricao_SitM, ColumnNames.Descricao_SitM), value)
        End Set
    End Property


#End Region  

#Region "String Properties" 

    ''' <summary>
    ''' Returns String.Empty for a null column, so a null and an empty value read alike through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_Codigo_SitM As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Codigo_SitM), String.Empty, Me.GetStringAsString(Me.GetField(fields.Codigo_SitM, ColumnNames.Codigo_SitM)))
        End Get
        Set
            ' In VB a Nothing string compares equal to String.Empty, so assigning either Nothing
            ' or "" stores a database null instead of an empty string.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Codigo_SitM)
            Else
                Me.Codigo_SitM = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_SitM As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Descricao_SitM), String.Empty, Me.GetStringAsString(Me.GetField(fields.Descricao_SitM, ColumnNames.Descricao_SitM)))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_SitM)
            Else
                Me.Descricao_SitM = Me.SetStringAsString(value)
            End If
        End Set
    End Property


#End Region  			

    ''' <summary>
    ''' Column list and placeholders come from the same parameter collection, so they stay in step
    ''' with CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command
        cmd = New Command()

        Dim strParam, strVal As System.Text.StringBuilder
        strParam = New System.Text.StringBuilder
        strVal = New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each objParameter As Parameter In cmd.Parameters
            strParam.Append("[")
            ' The column name is the parameter name without "@", for example @Codigo_SitM becomes
            ' [Codigo_SitM].
            strParam.Append(objParameter.Name.Replace("@", ""))
            strParam.Append("],")

            strVal.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma, which needs at least one parameter;
        ' with the two from CreateParameters the text is "INSERT INTO [SituacaoMilitar]
        ' ([Codigo_SitM],[Descricao_SitM]) VALUES (?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParam.ToString(0, strParam.Length - 1), strVal.ToString(0, strVal.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command
        cmd = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' GetSQLUpdate builds the statement from the same two parameters that CreateParameters
        ' appended.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command

        Dim strCriteria As New System.Text.StringBuilder

        Dim cmd As Command
        cmd = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is needed, because the row is identified by Codigo_SitM alone.
        cmd.Parameters.Append(Parameters.Codigo_SitM)

        ' The parameter declaration text comes first and the DELETE with the key condition is
        ' appended after it, as in LoadByPrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Append order fixes the order of the columns and "?" placeholders in the insert text, so both
    ''' insert and update depend on it.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        cmd.Parameters.Append(Parameters.Codigo_SitM)
        cmd.Parameters.Append(Parameters.Descricao_SitM)

    End Sub
	
    ''' <summary>
    ''' A single key column; it must agree with the parameter used by GetDeleteCommand and
    ''' LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_SitM"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or past RowCount moves RowCount - 1 times from the rewound position,
        ' which leaves the cursor on the last row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()

            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return
        End If

        ' Zero or a negative index both leave the cursor on the first row.
        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()

        ' Index - 1 iterations make Index moves from the first row; for Index 2 the cursor ends on
        ' the third row, which is position 2 counting from zero.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

#Region "IClass Members"
    ''' <summary>
    ''' Created once and registered on the Query through SetJoins, so later changes to the proxy
    ''' reach the same Query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = new JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property _
            Item(JoinedAlias As String) As JoinClause

            Get
                ' A JoinClause wrapper is built on every read of a known alias and Nothing is
                ' returned for an unknown one, so its cached conditions are not shared between
                ' reads.
                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    <ComVisible(False)> _
    Public Class JoinClause

        Private _joinparameter As JoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter = Nothing

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property


        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Also drops the cached conditions, so the next Codigo_SitM or Descricao_SitM read
        ''' recreates them through TearOff.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_SitM_J = Nothing
            Me._Descricao_SitM_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause,
                                         ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim column As String

            ' With no FromJoinClause the key is the bare column name; otherwise it is qualified,
            ' for example alias SM and @Codigo_SitM give "[SM].[Codigo_SitM]".
            If FromJoinClause Is Nothing Then
                column = ColumnParameter.Name.Replace("@", "")
            Else
                column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim j As JoinCondition

            ' An existing condition under the same key is returned unchanged, so Operand takes
            ' effect only when the condition is first created.
            If _
                Me._joinparameter.JoinConditions.ContainsKey(column) Then
                j = Me._joinparameter.JoinConditions(column)
            Else
                j = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(j)
            End If

            Return j
        End Function

        Private _Codigo_SitM_J As JoinCondition = Nothing

        Public ReadOnly Property Codigo_SitM() As JoinCondition
            Get
                If _Codigo_SitM_J Is Nothing Then
                    _Codigo_SitM_J = TearOff.Codigo_SitM
                End If
                Return _Codigo_SitM_J
            End Get
        End Property

        Private _Descricao_SitM_J As JoinCondition = Nothing

        Public ReadOnly Property Descricao_SitM() As JoinCondition
            Get
                If _Descricao_SitM_J Is Nothing Then
                    _Descricao_SitM_J = TearOff.Descricao_SitM
                End If
                Return _Descricao_SitM_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
    ''' <summary>
    ''' Keyed by the bare column name, the same key AddJoinCondition uses when FromJoinClause is
    ''' Nothing, so both paths share one condition.
    ''' </summary>
    Public ReadOnly Property Codigo_SitM() As JoinCondition
        Get
            Dim where As JoinCondition
            If Me._clause.JoinConditions.ContainsKey("Codigo_SitM") Then
                where = Me._clause.JoinConditions("Codigo_SitM")
            Else
                ' New conditions record "SituacaoMilitar" as their last argument and start with
                ' the Equal operand.
                where = New JoinCondition("Codigo_SitM", Parameters.Codigo_SitM, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoMilitar")
                Me._clause.AddJoinCondition(where)
            End If
            Return where
        End Get
    End Property

    Public ReadOnly Property Descricao_SitM() As JoinCondition
        Get
            Dim where As JoinCondition
            If Me._clause.JoinConditions.ContainsKey("Descricao_SitM") Then
                where = Me._clause.JoinConditions("Descricao_SitM")
            Else
                where = New JoinCondition("Descricao_SitM", Parameters.Descricao_SitM, "", WhereParameter.Operand.Equal, False, Nothing, "SituacaoMilitar")
                Me._clause.AddJoinCondition(where)
            End If
            Return where
        End Get
    End Property


			Private _clause as JoinParameter
        End Class
		
    End Class

    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Validações"
    ''' <summary>
    ''' Throw without an argument rethrows the original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSituacaoMilitarInfo As SituacaoMilitarInfo)
        Try
            ValidaDadosNotNull(objSituacaoMilitarInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Codigo_SitM As String)

    End Sub
    ''' <summary>
    ''' Only Codigo_SitM is required; failing names are collected with a trailing comma, for example
    ''' "Codigo_SitM,", and thrown in one ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSituacaoMilitarInfo As SituacaoMilitarInfo)

        Dim Mensagem As String = ""

        Try
            If (objSituacaoMilitarInfo.Codigo_SitM Is Nothing) Then
                Mensagem += "Codigo_SitM,"
            End If

            If (Mensagem <> "") Then
                Throw New ExceptionValoresInvalidos("", Mensagem)
            End If
        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

    'Método Insert personalizado
    Public Overloads Sub AddNew(ByVal objSituacaoMilitarInfo As SituacaoMilitarInfo)

        Try


            ValidaDados(objSituacaoMilitarInfo)
            ' With rows loaded, FindByPrimaryKey positions the recordset; EOF means no match and a
            ' new row is added, while a match leaves the cursor on that row so it is overwritten
            ' in place.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objSituacaoMilitarInfo)
                If DirectCast(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to match, so a new row is always added.
                MyBase.AddNew()
            End If

            Me.Codigo_SitM = objSituacaoMilitarInfo.Codigo_SitM
            ' A null description in the Info is copied as a database null rather than passed
            ' through the string property.
            If (objSituacaoMilitarInfo.IsColumnNull(objSituacaoMilitarInfo.ColumnNames().Descricao_SitM)) Then
                Me.SetColumnNull(objSituacaoMilitarInfo.ColumnNames().Descricao_SitM)
            Else
                Me.Descricao_SitM = objSituacaoMilitarInfo.Descricao_SitM
            End If



        Catch ex As Exception

            Throw

        End Try
    End Sub

    '*--Insert personalizado
    Public Overloads Sub Insert(ByVal objSituacaoMilitarInfo As SituacaoMilitarInfo)

        Try
            ValidaDados(objSituacaoMilitarInfo)
            ' The Info passes validation before the base Insert receives it.
            MyBase.Insert(objSituacaoMilitarInfo)

        Catch ex As Exception

            Throw

        End Try




    End Sub
    Public Overloads Sub Alter(ByVal objSituacaoMilitarInfo As SituacaoMilitarInfo)
        Try
            ValidaDados(objSituacaoMilitarInfo)
            ' The same required-field rule applies to updates as to inserts.
            MyBase.Alter(objSituacaoMilitarInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overloads Sub Delete(ByVal Codigo_SitM As String) 'overload pois troca o tipo da variavel.

        Try
            Me.ValidaDELETE(Codigo_SitM)
            ' Only the key is set, which is all the Info overload needs to find and delete the
            ' row.
            Dim ObjSituacaoMilitarInfo As New SituacaoMilitarInfo
            ObjSituacaoMilitarInfo.Codigo_SitM = Codigo_SitM

            Me.Delete(ObjSituacaoMilitarInfo)
        Catch ex As Exception

            Throw

        End Try

    End Sub

    'Método Delete personalizado
    Public Overloads Sub Delete(ByVal objSituacaoMilitarInfo As SituacaoMilitarInfo)
        Dim objSituacaoMilitar As New SituacaoMilitar
        Try


            Me.ValidaDELETE(objSituacaoMilitarInfo.Codigo_SitM)

            ' The row is deleted through the base class first; the loaded recordset is then
            ' brought in step below.
            MyBase.Delete(objSituacaoMilitarInfo)

            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored after, so the caller's current row and view survive the delete.
                Me.ArmazenarPosicaoEFiltro()
                Dim objResultInfo As New SituacaoMilitarInfo
                objResultInfo.Codigo_SitM = objSituacaoMilitarInfo.Codigo_SitM

                Me.FindByPrimaryKey(objResultInfo)
                If Not DirectCast(Me.DefaultView, RecordsetClass).EOF Then

                    DirectCast(Me.DefaultView, RecordsetClass).Delete()
                    ' The recordset deletion is followed by AcceptChanges so the loaded data
                    ' reflects the removed row.
                    Me.AcceptChanges()

                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info from the current row; when the cursor is at BOF or EOF the Info is returned
    ''' with no values set.
    ''' </summary>
    Public Function GetInfoData() As SituacaoMilitarInfo       
        Dim objSituacaoMilitarInfo As New SituacaoMilitarInfo

        ' The row is read only when neither EOF nor BOF is true, that is, when there is a
        ' current row. Otherwise an empty SituacaoMilitarInfo is returned.
        If (DirectCast(Me.DefaultView, RecordsetClass).EOF = False AndAlso DirectCast(Me.DefaultView, RecordsetClass).BOF = False) Then
            objSituacaoMilitarInfo.Codigo_SitM = Me.Codigo_SitM

            ' A null description is left unset in the Info rather than read through the string
            ' property.
            If Not Me.IsColumnNull("Descricao_SitM") Then
                objSituacaoMilitarInfo.Descricao_SitM = Me.Descricao_SitM
            End If
        End If

        Return objSituacaoMilitarInfo

    End Function

End Class
