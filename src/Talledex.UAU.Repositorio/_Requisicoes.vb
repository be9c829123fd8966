' Maps the Requisicoes table onto a SqlClientEntity subclass. Typed and string properties read and
' write the current row, and nested builder classes attach where, aggregate and join conditions to
' the entity's Query. The key load and the insert, update and delete commands all take their
' parameters from the one Parameters factory, so column names, order and sizes come from a single
' place. The repository methods validate a RequisicoesInfo and then either pass it to the base
' class or copy it into the loaded recordset; Delete also removes the matching in-memory row.
' Builders are created lazily and cached per entity until their reset methods clear them.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work through a derived type. Every SQL text built here targets
''' the table named by QuerySource.
''' </summary>
Public MustInherit Class _Requisicoes
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource must be set before any load or command builder runs. LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands and every where-parameter registration
        ' read it.
        Me.QuerySource = "Requisicoes"
    End Sub

    ''' <summary>
    ''' Parameterless overload kept beside AddNew(RequisicoesInfo), which calls the base version
    ''' itself. This one adds a blank row and runs no validation.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Passing Nothing as the parameter list fits here because the SELECT text has no
        ' placeholders. The result is whatever LoadFromSql reports.
        Dim lstParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads one row by the composite key. The parameter list is built in key order, Empresa_req
    ''' then NumRequisicao_req, and CriaDeclaracaoParametros turns it into a declaration prefix
    ''' placed before the SELECT text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_req As Short, ByVal NumRequisicao_req As Integer) As Boolean
        Dim lstParametros As New ListDictionary()
        Dim sWhere As String = ""
        lstParametros.Add(Parameters.Empresa_req, Empresa_req)
        lstParametros.Add(Parameters.NumRequisicao_req, NumRequisicao_req)
        Dim sSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' sWhere is still empty here, so the text ends at WHERE. The key condition is appended
        ' only on the return line, after GetWherePrimaryKey has filled sWhere.
        sSql = sSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sSql & sWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As RequisicoesColumnNames
        ' A Static local in an instance method lives per instance. Each entity therefore builds
        ' its RequisicoesColumnNames on the first call and returns the same object afterwards.
        Static objColumnNames As RequisicoesColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New RequisicoesColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column for an entity. The first read of a column
    ''' property registers a parameter in the entity's Query; later reads return the same object
    ''' until WhereClauseReset runs.
    ''' </summary>
    <ComVisible(False)>
    Public class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every property read here builds a fresh
		''' equality WhereParameter and registers it. Reading the same property twice therefore adds
		''' two conditions to the query.
		''' </summary>
		<ComVisible(False)>
		public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Empresa_req, Parameters.Empresa_req, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so just reading the property changes
					' the pending query. The parameter is registered under the entity's
					' QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property NumRequisicao_req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumRequisicao_req, Parameters.NumRequisicao_req, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property Obs_req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Obs_req, Parameters.Obs_req, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property UsrCad_req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.UsrCad_req, Parameters.UsrCad_req, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property DataCad_req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.DataCad_req, Parameters.DataCad_req, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property Tipo_req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Tipo_req, Parameters.Tipo_req, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property Obra_req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Obra_req, Parameters.Obra_req, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property NumReqEmp_Req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumReqEmp_Req, Parameters.NumReqEmp_Req, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property CodPesRetirou_Req() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.CodPesRetirou_Req, Parameters.CodPesRetirou_Req, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property


			''' <summary>
			''' The owning clause, used to reach the entity and its Query.
			''' </summary>
			Private _clause as WhereClause
		End Class

#End Region	

		''' <summary>
		''' Lazy cache: the first read goes through TearOff and registers the condition. Later reads
		''' return that same parameter, so Empresa_req appears once in the query however often this
		''' is read.
		''' </summary>
		Public ReadOnly Property Empresa_req() As WhereParameter 
			Get
				If _Empresa_req_W Is Nothing Then
					_Empresa_req_W = TearOff.Empresa_req
				End If
				Return _Empresa_req_W
			End Get
		End Property

		Public ReadOnly Property NumRequisicao_req() As WhereParameter 
			Get
				If _NumRequisicao_req_W Is Nothing Then
					_NumRequisicao_req_W = TearOff.NumRequisicao_req
				End If
				Return _NumRequisicao_req_W
			End Get
		End Property

		Public ReadOnly Property Obs_req() As WhereParameter 
			Get
				If _Obs_req_W Is Nothing Then
					_Obs_req_W = TearOff.Obs_req
				End If
				Return _Obs_req_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_req() As WhereParameter 
			Get
				If _UsrCad_req_W Is Nothing Then
					_UsrCad_req_W = TearOff.UsrCad_req
				End If
				Return _UsrCad_req_W
			End Get
		End Property

		Public ReadOnly Property DataCad_req() As WhereParameter 
			Get
				If _DataCad_req_W Is Nothing Then
					_DataCad_req_W = TearOff.DataCad_req
				End If
				Return _DataCad_req_W
			End Get
		End Property

		Public ReadOnly Property Tipo_req() As WhereParameter 
			Get
				If _Tipo_req_W Is Nothing Then
					_Tipo_req_W = TearOff.Tipo_req
				End If
				Return _Tipo_req_W
			End Get
		End Property

		Public ReadOnly Property Obra_req() As WhereParameter 
			Get
				If _Obra_req_W Is Nothing Then
					_Obra_req_W = TearOff.Obra_req
				End If
				Return _Obra_req_W
			End Get
		End Property

		Public ReadOnly Property NumReqEmp_Req() As WhereParameter 
			Get
				If _NumReqEmp_Req_W Is Nothing Then
					_NumReqEmp_Req_W = TearOff.NumReqEmp_Req
				End If
				Return _NumReqEmp_Req_W
			End Get
		End Property

		Public ReadOnly Property CodPesRetirou_Req() As WhereParameter 
			Get
				If _CodPesRetirou_Req_W Is Nothing Then
					_CodPesRetirou_Req_W = TearOff.CodPesRetirou_Req
				End If
				Return _CodPesRetirou_Req_W
			End Get
		End Property

		''' <summary>
		''' Cached parameters, one per column. Nothing means no condition has been registered
		''' through this clause since the last reset.
		''' </summary>
		Private _Empresa_req_W As WhereParameter = Nothing
		Private _NumRequisicao_req_W As WhereParameter = Nothing
		Private _Obs_req_W As WhereParameter = Nothing
		Private _UsrCad_req_W As WhereParameter = Nothing
		Private _DataCad_req_W As WhereParameter = Nothing
		Private _Tipo_req_W As WhereParameter = Nothing
		Private _Obra_req_W As WhereParameter = Nothing
		Private _NumReqEmp_Req_W As WhereParameter = Nothing
		Private _CodPesRetirou_Req_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's where list in one step. Doing only one would
		''' leave cached parameters whose conditions are gone from the query, or query conditions no
		''' cache can reach.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_req_W = Nothing
		_NumRequisicao_req_W = Nothing
		_Obs_req_W = Nothing
		_UsrCad_req_W = Nothing
		_DataCad_req_W = Nothing
		_Tipo_req_W = Nothing
		_Obra_req_W = Nothing
		_NumReqEmp_Req_W = Nothing
		_CodPesRetirou_Req_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every parameter registered by this clause and its
		''' tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created once per clause and kept across WhereClauseReset. The tear-off holds only the
		''' clause reference, so it carries no per-column state to clear.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Each column is cached, registered in the
    ''' entity's Query on first read, and cleared by AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public class AggregateClause

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read adds a new AggregateParameter to the Query with no duplicate check. Repeated
		''' direct reads stack up entries.
		''' </summary>
		<ComVisible(False)>
		public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_req, Parameters.Empresa_req)
				' AddAggregateParameter receives no table name, unlike the where registration,
				' which passes QuerySource.
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property

		Public ReadOnly Property NumRequisicao_req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumRequisicao_req, Parameters.NumRequisicao_req)
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property

		Public ReadOnly Property Obs_req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Obs_req, Parameters.Obs_req)
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property

		Public ReadOnly Property UsrCad_req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_req, Parameters.UsrCad_req)
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property

		Public ReadOnly Property DataCad_req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_req, Parameters.DataCad_req)
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property

		Public ReadOnly Property Tipo_req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_req, Parameters.Tipo_req)
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property

		Public ReadOnly Property Obra_req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Obra_req, Parameters.Obra_req)
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property

		Public ReadOnly Property NumReqEmp_Req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumReqEmp_Req, Parameters.NumReqEmp_Req)
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property

		Public ReadOnly Property CodPesRetirou_Req() As AggregateParameter
			Get
				Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodPesRetirou_Req, Parameters.CodPesRetirou_Req)
				Me._clause._entity.Query.AddAggregateParameter(objAggregate)
				Return objAggregate
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' The first read registers the aggregate through TearOff; later reads return the cached
		''' parameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_req() As AggregateParameter 
			Get
				If _Empresa_req_W Is Nothing Then
					_Empresa_req_W = TearOff.Empresa_req
				End If
				Return _Empresa_req_W
			End Get
		End Property

		Public ReadOnly Property NumRequisicao_req() As AggregateParameter 
			Get
				If _NumRequisicao_req_W Is Nothing Then
					_NumRequisicao_req_W = TearOff.NumRequisicao_req
				End If
				Return _NumRequisicao_req_W
			End Get
		End Property

		Public ReadOnly Property Obs_req() As AggregateParameter 
			Get
				If _Obs_req_W Is Nothing Then
					_Obs_req_W = TearOff.Obs_req
				End If
				Return _Obs_req_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_req() As AggregateParameter 
			Get
				If _UsrCad_req_W Is Nothing Then
					_UsrCad_req_W = TearOff.UsrCad_req
				End If
				Return _UsrCad_req_W
			End Get
		End Property

		Public ReadOnly Property DataCad_req() As AggregateParameter 
			Get
				If _DataCad_req_W Is Nothing Then
					_DataCad_req_W = TearOff.DataCad_req
				End If
				Return _DataCad_req_W
			End Get
		End Property

		Public ReadOnly Property Tipo_req() As AggregateParameter 
			Get
				If _Tipo_req_W Is Nothing Then
					_Tipo_req_W = TearOff.Tipo_req
				End If
				Return _Tipo_req_W
			End Get
		End Property

		Public ReadOnly Property Obra_req() As AggregateParameter 
			Get
				If _Obra_req_W Is Nothing Then
					_Obra_req_W = TearOff.Obra_req
				End If
				Return _Obra_req_W
			End Get
		End Property

		Public ReadOnly Property NumReqEmp_Req() As AggregateParameter 
			Get
				If _NumReqEmp_Req_W Is Nothing Then
					_NumReqEmp_Req_W = TearOff.NumReqEmp_Req
				End If
				Return _NumReqEmp_Req_W
			End Get
		End Property

		Public ReadOnly Property CodPesRetirou_Req() As AggregateParameter 
			Get
				If _CodPesRetirou_Req_W Is Nothing Then
					_CodPesRetirou_Req_W = TearOff.CodPesRetirou_Req
				End If
				Return _CodPesRetirou_Req_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate parameters, one per column. Nothing means none has been registered
		''' since the last reset.
		''' </summary>
		Private _Empresa_req_W As AggregateParameter = Nothing
		Private _NumRequisicao_req_W As AggregateParameter = Nothing
		Private _Obs_req_W As AggregateParameter = Nothing
		Private _UsrCad_req_W As AggregateParameter = Nothing
		Private _DataCad_req_W As AggregateParameter = Nothing
		Private _Tipo_req_W As AggregateParameter = Nothing
		Private _Obra_req_W As AggregateParameter = Nothing
		Private _NumReqEmp_Req_W As AggregateParameter = Nothing
		Private _CodPesRetirou_Req_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's aggregate list together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_req_W = Nothing
		_NumRequisicao_req_W = Nothing
		_Obs_req_W = Nothing
		_UsrCad_req_W = Nothing
		_DataCad_req_W = Nothing
		_Tipo_req_W = Nothing
		_Obra_req_W = Nothing
		_NumReqEmp_Req_W = Nothing
		_CodPesRetirou_Req_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the aggregate parameters.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

    End Class
#End Region	

#Region "JoinClauseParameter"
	''' <summary>
	''' Wraps one JoinParameter, an entry in the entity's join list. It exposes join conditions on
	''' this table's columns and manages the joined table's result columns.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Works directly on the JoinParameter rather than on the JoinClause, and looks conditions
		''' up by column name first. Repeated reads return the existing condition instead of adding
		''' a duplicate.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
        Public ReadOnly Property Empresa_req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                ' JoinConditions is keyed by column name. ContainsKey therefore finds a condition
                ' added earlier by this property or by any other JoinClause wrapping the same
                ' JoinParameter.
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.Empresa_req)
                Else
                    ' A new condition uses Equal, an empty third argument and Requisicoes as its
                    ' table. Callers adjust the returned object as needed.
                    objJoin = New JoinCondition(ColumnNames.Empresa_req, Parameters.Empresa_req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

        Public ReadOnly Property NumRequisicao_req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRequisicao_req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.NumRequisicao_req)
                Else
                    ' Same lookup-then-add pattern as Empresa_req, keyed on
                    ' ColumnNames.NumRequisicao_req. The two key columns usually appear together
                    ' in a join, and each gets its own dictionary entry.
                    objJoin = New JoinCondition(ColumnNames.NumRequisicao_req, Parameters.NumRequisicao_req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

        Public ReadOnly Property Obs_req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.Obs_req)
                Else
                    objJoin = New JoinCondition(ColumnNames.Obs_req, Parameters.Obs_req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

        Public ReadOnly Property UsrCad_req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.UsrCad_req)
                Else
                    objJoin = New JoinCondition(ColumnNames.UsrCad_req, Parameters.UsrCad_req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

        Public ReadOnly Property DataCad_req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.DataCad_req)
                Else
                    objJoin = New JoinCondition(ColumnNames.DataCad_req, Parameters.DataCad_req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

        Public ReadOnly Property Tipo_req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.Tipo_req)
                Else
                    objJoin = New JoinCondition(ColumnNames.Tipo_req, Parameters.Tipo_req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

        Public ReadOnly Property Obra_req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.Obra_req)
                Else
                    objJoin = New JoinCondition(ColumnNames.Obra_req, Parameters.Obra_req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

        Public ReadOnly Property NumReqEmp_Req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumReqEmp_Req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.NumReqEmp_Req)
                Else
                    objJoin = New JoinCondition(ColumnNames.NumReqEmp_Req, Parameters.NumReqEmp_Req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

        Public ReadOnly Property CodPesRetirou_Req() As JoinCondition
            Get
                Dim objJoin As JoinCondition = Nothing
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesRetirou_Req)) Then
                    objJoin = Me._clause.JoinConditions(ColumnNames.CodPesRetirou_Req)
                Else
                    objJoin = New JoinCondition(ColumnNames.CodPesRetirou_Req, Parameters.CodPesRetirou_Req, "", WhereParameter.Operand.Equal, False, Nothing, "Requisicoes")
                    Me._clause.AddJoinCondition(objJoin)
                End If
                Return objJoin
            End Get
        End Property

			''' <summary>
			''' The join parameter shared with the JoinClause that created this tear-off.
			''' </summary>
			Private _clause as JoinParameter
	End Class
#End Region	


#Region "JoinsPropertiesColumnNames"

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on every call,
        ''' so this cache lasts only while the caller keeps that wrapper. The dictionary lookup in
        ''' the tear-off still prevents duplicates.
        ''' </summary>
        Public ReadOnly Property Empresa_req() As JoinCondition
            Get
                If (_Empresa_req_J Is Nothing) Then
                    _Empresa_req_J = TearOff.Empresa_req
                End If
                Return _Empresa_req_J
            End Get
        End Property

        Public ReadOnly Property NumRequisicao_req() As JoinCondition
            Get
                If (_NumRequisicao_req_J Is Nothing) Then
                    _NumRequisicao_req_J = TearOff.NumRequisicao_req
                End If
                Return _NumRequisicao_req_J
            End Get
        End Property

        Public ReadOnly Property Obs_req() As JoinCondition
            Get
                If (_Obs_req_J Is Nothing) Then
                    _Obs_req_J = TearOff.Obs_req
                End If
                Return _Obs_req_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_req() As JoinCondition
            Get
                If (_UsrCad_req_J Is Nothing) Then
                    _UsrCad_req_J = TearOff.UsrCad_req
                End If
                Return _UsrCad_req_J
            End Get
        End Property

        Public ReadOnly Property DataCad_req() As JoinCondition
            Get
                If (_DataCad_req_J Is Nothing) Then
                    _DataCad_req_J = TearOff.DataCad_req
                End If
                Return _DataCad_req_J
            End Get
        End Property

        Public ReadOnly Property Tipo_req() As JoinCondition
            Get
                If (_Tipo_req_J Is Nothing) Then
                    _Tipo_req_J = TearOff.Tipo_req
                End If
                Return _Tipo_req_J
            End Get
        End Property

        Public ReadOnly Property Obra_req() As JoinCondition
            Get
                If (_Obra_req_J Is Nothing) Then
                    _Obra_req_J = TearOff.Obra_req
                End If
                Return _Obra_req_J
            End Get
        End Property

        Public ReadOnly Property NumReqEmp_Req() As JoinCondition
            Get
                If (_NumReqEmp_Req_J Is Nothing) Then
                    _NumReqEmp_Req_J = TearOff.NumReqEmp_Req
                End If
                Return _NumReqEmp_Req_J
            End Get
        End Property

        Public ReadOnly Property CodPesRetirou_Req() As JoinCondition
            Get
                If (_CodPesRetirou_Req_J Is Nothing) Then
                    _CodPesRetirou_Req_J = TearOff.CodPesRetirou_Req
                End If
                Return _CodPesRetirou_Req_J
            End Get
        End Property

        ''' <summary>
        ''' Each is Nothing until its property is read, and set back to Nothing by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Empresa_req_J As JoinCondition = Nothing
        Private _NumRequisicao_req_J As JoinCondition = Nothing
        Private _Obs_req_J As JoinCondition = Nothing
        Private _UsrCad_req_J As JoinCondition = Nothing
        Private _DataCad_req_J As JoinCondition = Nothing
        Private _Tipo_req_J As JoinCondition = Nothing
        Private _Obra_req_J As JoinCondition = Nothing
        Private _NumReqEmp_Req_J As JoinCondition = Nothing
        Private _CodPesRetirou_Req_J As JoinCondition = Nothing
#End Region	

		''' <summary>
		''' The JoinParameter comes from the base join list through JoinsProxy.Item.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter
		
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built over the JoinParameter itself, not this wrapper, so it
					' sees conditions added through any wrapper of the same alias.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column of the joined table to the result set; the name is passed through
            ' unchanged.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and this wrapper's caches together. Without that, a later
        ''' property read could return a cached condition that is no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_req_J = Nothing
            Me._NumRequisicao_req_J = Nothing
            Me._Obs_req_J = Nothing
            Me._UsrCad_req_J = Nothing
            Me._DataCad_req_J = Nothing
            Me._Tipo_req_J = Nothing
            Me._Obra_req_J = Nothing
            Me._NumReqEmp_Req_J = Nothing
            Me._CodPesRetirou_Req_J = Nothing
        End Sub

        ''' <summary>
        ''' Adiciona uma condição no Join. Exemplo:
        ''' Update Table1 .... from Table1 a 
        ''' inner join Table1History b
        '''  on b.IdHist = a.IdHist
        '''  and a.IdHist = ? 
        ''' Este Metodo mapeia o lado direito da condição.
        ''' </summary>
        ''' <param name="FromJoinClause">Nome da Tabela da Coluna. Exemplo: Un</param>
        ''' <param name="ColumnParameter">Nome de Paramêtro de Join. Exemplo: IdHist</param>
        ''' <param name="Operand"></param>
        ''' <returns>JoinCondition</returns>
        ''' <remarks></remarks>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim sColumnName As String
            Dim objJoin As JoinCondition
            ' With no FromJoinClause the key is the bare column name, so @Obra_req becomes
            ' Obra_req. With a FromJoinClause whose JoinedAlias is A, it becomes [A].[Obra_req].
            If FromJoinClause Is Nothing Then
                sColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                sColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' The built name is the dictionary key. Asking twice for the same column and alias
            ' returns the first condition, and a different Operand on the second call is ignored.
            If (Me._joinparameter.JoinConditions.ContainsKey(sColumnName)) Then
                objJoin = Me._joinparameter.JoinConditions(sColumnName)
            Else
                ' Unlike the tear-off conditions, this one passes Nothing as its last argument
                ' instead of a table name.
                objJoin = New JoinCondition(sColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(objJoin)
            End If
            Return objJoin
        End Function

    End Class
#End Region	

#Region "JoinsProxy"
	''' <summary>
	''' Registered once with the entity's Query by the Joins property, so aliases added to this list
	''' become the query's joins.
	''' </summary>
	<ComVisibleAttribute(False)>
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Permite mapear as condições de Join. Exemplo:
        ''' Joins["A"].AddJoinCondition(Joins[""], Prod_PreVenda, Req_Compra, WhereParameter.Operand.Equal)
        ''' </summary>		
        ''' <param name="JoinedAlias">Alias da tabela do JOIN</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim objJoinClause As JoinClause
                ' Returns a new JoinClause wrapper on every call for a known alias and Nothing for
                ' an unknown one. Callers must check for Nothing before chaining AddJoinCondition
                ' or a column property.
                If (MyBase.Contains(JoinedAlias)) Then
                    objJoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    objJoinClause = Nothing
                End If
                Return objJoinClause
            End Get
        End Property
    End Class
#End Region	

#Region "Parameters"
	''' <summary>
	''' Factory for each column's ADO parameter. Every property read calls CriaADODBAParameter again
	''' rather than returning a stored object. Each name is the ColumnNames constant with a leading
	''' @, which GetInsertCommand and AddJoinCondition strip to recover the column.
	''' </summary>
	<ComVisible(False)>
    public class Parameters
	
		
		Public Shared ReadOnly Property Empresa_req() As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-width SmallInt, Int, DateTime and TinyInt
				' parameters; only the VarChar parameters carry a length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_req",System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumRequisicao_req() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumRequisicao_req",System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_req() As UAUADODB.Parameter
			Get
				' VarChar lengths given to the parameters are 2000 for Obs_req, 8 for UsrCad_req,
				' 5 for Obra_req and 20 for NumReqEmp_Req.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obs_req",System.Data.SqlDbType.VarChar, 2000)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_req() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_req",System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_req() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_req",System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_req() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_req",System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_req() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_req",System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumReqEmp_Req() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumReqEmp_Req",System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesRetirou_Req() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesRetirou_Req",System.Data.SqlDbType.Int, 0)
			End Get
		End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>   
    ''' Classe ColumnNames legada para retrocompatibilidade
    ''' Programam que utilizavam CreateInstalce do Modelo/Repositório acessavam as Propriedades Apenas.
    ''' Ex.: Set objRequisicoes = CreateInstance("Requisicoes","Requisicoes")
    ''' objRequisicoes.ColumnNames.NomeCampo
    ''' A Nova forma de ComClass para repositório é um pouco diferente,
    ''' desta vez o CreateInstance faz referência ao próprio Repositório e não
    ''' a uma propriedade, para usar os metodos é necessário passar por essa Classe, ficando assim:
    ''' Set objRequisicoesNew = CreateInstance("Requisicoes","Requisicoes.Repositorio")
    ''' objRequisicoesNew.ColumnNames.NomeCampo
    ''' Ou seja, para os Métodos do Repositório é necessário apontar para ele próprio 
    ''' e não para as propriedades para diferenciar do anterior, para as Properties a forma anterior ainda é suportada
    ''' </summary>
    <ComClass()>
    Public class RequisicoesColumnNames

        Public ReadOnly Property Empresa_req() As String
            Get
                Return ColumnNames.Empresa_req
            End Get
        End Property

        Public ReadOnly Property NumRequisicao_req() As String
            Get
                Return ColumnNames.NumRequisicao_req
            End Get
        End Property

        Public ReadOnly Property Obs_req() As String
            Get
                Return ColumnNames.Obs_req
            End Get
        End Property

        Public ReadOnly Property UsrCad_req() As String
            Get
                Return ColumnNames.UsrCad_req
            End Get
        End Property

        Public ReadOnly Property DataCad_req() As String
            Get
                Return ColumnNames.DataCad_req
            End Get
        End Property

        Public ReadOnly Property Tipo_req() As String
            Get
                Return ColumnNames.Tipo_req
            End Get
        End Property

        Public ReadOnly Property Obra_req() As String
            Get
                Return ColumnNames.Obra_req
            End Get
        End Property

        Public ReadOnly Property NumReqEmp_Req() As String
            Get
                Return ColumnNames.NumReqEmp_Req
            End Get
        End Property

        Public ReadOnly Property CodPesRetirou_Req() As String
            Get
                Return ColumnNames.CodPesRetirou_Req
            End Get
        End Property
    End Class

#End Region	

    ''' <summary>
    ''' Per-instance slots handed to GetField, together with each column name, by the typed
    ''' properties below.
    ''' </summary>
    Private fields As New MyFields()
	
#Region "ColumnNames"

    ''' <summary>
    ''' These constants are the keys used by the where, aggregate and join builders and by the null
    ''' checks. Each equals the matching Parameters name without its @, so renaming one means
    ''' renaming both.
    ''' </summary>
    <ComVisibleAttribute(False)>
    public class ColumnNames

        Public Const Empresa_req As String = "Empresa_req"
        Public Const NumRequisicao_req As String = "NumRequisicao_req"
        Public Const Obs_req As String = "Obs_req"
        Public Const UsrCad_req As String = "UsrCad_req"
        Public Const DataCad_req As String = "DataCad_req"
        Public Const Tipo_req As String = "Tipo_req"
        Public Const Obra_req As String = "Obra_req"
        Public Const NumReqEmp_Req As String = "NumReqEmp_Req"
        Public Const CodPesRetirou_Req As String = "CodPesRetirou_Req"

	End Class

    ''' <summary>
    ''' One Field slot per column, matching the typed properties one to one.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_req As Field
        Public Property NumRequisicao_req As Field
        Public Property Obs_req As Field
        Public Property UsrCad_req As Field
        Public Property DataCad_req As Field
        Public Property Tipo_req As Field
        Public Property Obra_req As Field
        Public Property NumReqEmp_Req As Field
        Public Property CodPesRetirou_Req As Field
    End Class
#End Region	

#Region "Properties" 
		Public Overridable Property Empresa_req As System.Int16
			Get
				' Reads and writes the current row through the base typed accessors. Empresa_req
				' is SmallInt in Parameters and Int16 here.
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_req,"Empresa_req"))
			End Get
			Set(ByVal Value As System.Int16)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_req,"Empresa_req"),Value)
			End Set
		End Property

		Public Overridable Property NumRequisicao_req As System.Int32
			Get
				' NumRequisicao_req is Int in Parameters and Int32 here; with Empresa_req it forms
				' the primary key.
				Return MyBase.GetInteger(MyBase.GetField(fields.NumRequisicao_req,"NumRequisicao_req"))
			End Get
			Set(ByVal Value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumRequisicao_req,"NumRequisicao_req"),Value)
			End Set
		End Property

		Public Overridable Property Obs_req As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obs_req,"Obs_req"))
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString(MyBase.GetField(fields.Obs_req,"Obs_req"),Value)
			End Set
		End Property

		Public Overridable Property UsrCad_req As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_req,"UsrCad_req"))
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_req,"UsrCad_req"),Value)
			End Set
		End Property

		Public Overridable Property DataCad_req As System.DateTime
			Get
				' DataCad_req goes through the DateTime accessors; ValidaDadosNotNull treats it as
				' a required field.
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_req,"DataCad_req"))
			End Get
			Set(ByVal Value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_req,"DataCad_req"),Value)
			End Set
		End Property

		Public Overridable Property Tipo_req As System.Byte
			Get
				' Tipo_req is TinyInt in Parameters and Byte here, so its values span 0 to 255.
				Return MyBase.GetByte(MyBase.GetField(fields.Tipo_req,"Tipo_req"))
			End Get
			Set(ByVal Value As System.Byte)
				MyBase.SetByte(MyBase.GetField(fields.Tipo_req,"Tipo_req"),Value)
			End Set
		End Property

		Public Overridable Property Obra_req As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_req,"Obra_req"))
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString(MyBase.GetField(fields.Obra_req,"Obra_req"),Value)
			End Set
		End Property

		Public Overridable Property NumReqEmp_Req As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NumReqEmp_Req,"NumReqEmp_Req"))
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString(MyBase.GetField(fields.NumReqEmp_Req,"NumReqEmp_Req"),Value)
			End Set
		End Property

		Public Overridable Property CodPesRetirou_Req As System.Int32
			Get
				' CodPesRetirou_Req is Int32 here. It is one of the three columns AddNew and
				' GetInfoData treat as nullable.
				Return MyBase.GetInteger(MyBase.GetField(fields.CodPesRetirou_Req,"CodPesRetirou_Req"))
			End Get
			Set(ByVal Value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(fields.CodPesRetirou_Req,"CodPesRetirou_Req"),Value)
			End Set
		End Property

		''' <summary>
		''' String view of the column. A null column reads as an empty string, and assigning an
		''' empty string makes the column null. Any other text goes through SetShortAsString and is
		''' written via Empresa_req.
		''' </summary>
		Public Overridable Property s_Empresa_req() As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_req) Then
					Return String.Empty
				Else 
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_req,"Empresa_req"))
				End If
			End Get
			Set(ByVal Value As String)
				' In VB the = operator treats a Nothing string as equal to String.Empty, so
				' assigning Nothing also sets the column null.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Empresa_req)
				Else
					Me.Empresa_req = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumRequisicao_req() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumRequisicao_req) Then
					Return String.Empty
				Else 
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRequisicao_req,"NumRequisicao_req"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumRequisicao_req)
				Else
					Me.NumRequisicao_req = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obs_req() As String
			Get
				If Me.IsColumnNull(ColumnNames.Obs_req) Then
					Return String.Empty
				Else 
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_req,"Obs_req"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Obs_req)
				Else
					Me.Obs_req = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_req() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_req) Then
					Return String.Empty
				Else 
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_req,"UsrCad_req"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_req)
				Else
					Me.UsrCad_req = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Null dates read as an empty string, and an empty string writes null. Other text goes
		''' through SetDateTimeAsString, so its format must suit that conversion.
		''' </summary>
		Public Overridable Property s_DataCad_req() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_req) Then
					Return String.Empty
				Else 
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_req,"DataCad_req"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_req)
				Else
					Me.DataCad_req = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Tipo_req() As String
			Get
				If Me.IsColumnNull(ColumnNames.Tipo_req) Then
					Return String.Empty
				Else 
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_req,"Tipo_req"))
				End If
			End Get
			Set(ByVal Value As String)
				' Example: s_Tipo_req = "" sets Tipo_req null, and reading s_Tipo_req back then
				' gives an empty string rather than a number.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Tipo_req)
				Else
					Me.Tipo_req = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obra_req() As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_req) Then
					Return String.Empty
				Else 
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_req,"Obra_req"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Obra_req)
				Else
					Me.Obra_req = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumReqEmp_Req() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumReqEmp_Req) Then
					Return String.Empty
				Else 
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NumReqEmp_Req,"NumReqEmp_Req"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumReqEmp_Req)
				Else
					Me.NumReqEmp_Req = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodPesRetirou_Req() As String
			Get
				' The null test uses the ColumnNames constant, while the read uses the MyFields
				' slot; both refer to CodPesRetirou_Req.
				If Me.IsColumnNull(ColumnNames.CodPesRetirou_Req) Then
					Return String.Empty
				Else 
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesRetirou_Req,"CodPesRetirou_Req"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodPesRetirou_Req)
				Else
					Me.CodPesRetirou_Req = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

#End Region	

#Region "Where Clause Instance"

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime. Where.Obra_req therefore returns
    ''' the same cached parameter until WhereClauseReset.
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

#Region "Aggregate Clause Instance"

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime, like Where.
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

#Region "Sql Generation "

    ''' <summary>
    ''' Builds a positional INSERT. Each parameter from CreateParameters contributes its name
    ''' without @ as a bracketed column plus one ? placeholder, so column order and parameter order
    ''' always match. With the nine parameters the values list is ?,?,?,?,?,?,?,?,?.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim columns As StringBuilder = new StringBuilder()
        Dim values As StringBuilder = new StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim objParameter As Parameter
        For Each objParameter In cmd.Parameters
            columns.Append("[").Append(objParameter.Name.Replace("@","")).Append("],")
            values.Append("?,")
        Next
    
        ' ToString(0, Length - 1) trims the trailing comma from both lists. This relies on
        ' CreateParameters appending at least one parameter, and it appends nine.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same full parameter set as the insert. GetSQLUpdate in the base class turns that
    ''' collection into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
				
        Return cmd

    End Function


    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlStr As New StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the two key parameters are appended, in the same order as LoadByPrimaryKey and
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Empresa_req)
        cmd.Parameters.Append(Parameters.NumRequisicao_req)
        ' The declaration prefix is generated from the command's two parameters first; the DELETE
        ' with the key condition is then appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the INSERT column order and the parameter order passed to GetSQLUpdate. A
    ''' new column needs an entry here, in Parameters, in ColumnNames and in MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_req)
		cmd.Parameters.Append(Parameters.NumRequisicao_req)
		cmd.Parameters.Append(Parameters.Obs_req)
		cmd.Parameters.Append(Parameters.UsrCad_req)
		cmd.Parameters.Append(Parameters.DataCad_req)
		cmd.Parameters.Append(Parameters.Tipo_req)
		cmd.Parameters.Append(Parameters.Obra_req)
		cmd.Parameters.Append(Parameters.NumReqEmp_Req)
		cmd.Parameters.Append(Parameters.CodPesRetirou_Req)
    End Sub

#End Region	

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Dim PrimaryKeys(1) declares upper bound 1, which gives the two slots of the composite
        ' key.
        Dim PrimaryKeys(1) As String
        PrimaryKeys(0) = "Empresa_req"
        PrimaryKeys(1) = "NumRequisicao_req"	
        Return PrimaryKeys
    End Function
	
#Region "Reposiciona no Recordset"	
	''' <summary>
	''' Moves the cursor to zero-based row Index by rewinding and stepping forward. Example: Index 2
	''' on five rows rewinds and calls MoveNext twice; Index 0 or any negative value stays on the
	''' first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
			' Any Index at or past RowCount leaves the cursor on the last row. On an empty
			' recordset, Index 0 takes this branch, and the loop runs from 0 to -2, so it never
			' moves.
			If (Index >= Me.RowCount) Then
			    MyBase.Rewind()
			    For i = 0 To MyBase.RowCount -2 
			        MyBase.MoveNext()
			    Next
			ElseIf Index <= 0 Then
			    MyBase.Rewind()
			Else
			    MyBase.Rewind()
			    For i = 0 To Index - 1
			        MyBase.MoveNext()
			    Next
			End If
			
	End Sub
#End Region	

    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The first access creates the proxy and hands it to Query.SetJoins; later accesses
            ' return the same proxy, so SetJoins runs once per entity.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Metodos Do Repositório"
#Region "Metodos CRUD"	

    ''' <summary>
    ''' Shared check run before AddNew, Insert and Alter. It delegates only to the not-null check,
    ''' and the Catch rethrows the exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(objRequisicoesInfo As RequisicoesInfo)
        Try
            ValidaDadosNotNull(objRequisicoesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called with the key values by both Delete overloads before anything is removed.
    ''' </summary>
    Private Sub ValidaDELETE(Empresa_req As Int16, NumRequisicao_req As Int32)
    End Sub

    ''' <summary>
    ''' Collects the names of missing required fields, each followed by a comma, then throws once.
    ''' Example: UsrCad_req and Obra_req both Nothing give "UsrCad_req,Obra_req," in the
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objRequisicoesInfo As RequisicoesInfo)
        Dim ColumnNamesNaoNulos As String = ""
        Try

            If objRequisicoesInfo.UsrCad_req Is Nothing Then ColumnNamesNaoNulos = ColumnNamesNaoNulos & _
	 			 "UsrCad_req" & ","
            If objRequisicoesInfo.DataCad_req = "#12:00:00 AM#" Then ColumnNamesNaoNulos = ColumnNamesNaoNulos & _
	 			 "DataCad_req" & ","
            If objRequisicoesInfo.Obra_req Is Nothing Then ColumnNamesNaoNulos = ColumnNamesNaoNulos & _
	 			 "Obra_req" & ","

            ' The exception is thrown only when at least one name was collected; an info with all
            ' three fields present passes silently.
            If ColumnNamesNaoNulos <> "" Then Throw New ExceptionValoresInvalidos("", ColumnNamesNaoNulos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the loaded recordset after validation. A failed check throws
    ''' before any row is added or moved.
    ''' </summary>
    Public Overloads Sub AddNew(objRequisicoesInfo As RequisicoesInfo)
        Try
            ValidaDados(objRequisicoesInfo)
            ' With rows loaded, FindByPrimaryKey positions on the matching key; a found row is
            ' overwritten in place, and a new row is added only at EOF. With no rows loaded, a row
            ' is added directly.
            If(MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objRequisicoesInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else 
                MyBase.AddNew()
            End If
            
			' The key, UsrCad_req, DataCad_req, Tipo_req and Obra_req are copied as they are. The
			' three nullable columns are set null when the info marks them null, so a null never
			' reaches their typed setters.
			Me.Empresa_req = objRequisicoesInfo.Empresa_req
			Me.NumRequisicao_req = objRequisicoesInfo.NumRequisicao_req
			If objRequisicoesInfo.IsColumnNull(objRequisicoesInfo.ColumnNames().Obs_req) Then
                MyBase.SetColumnNull(objRequisicoesInfo.ColumnNames().Obs_req)
            Else
    			Me.Obs_req = objRequisicoesInfo.Obs_req 
    		End If
			Me.UsrCad_req = objRequisicoesInfo.UsrCad_req
			Me.DataCad_req = objRequisicoesInfo.DataCad_req
			Me.Tipo_req = objRequisicoesInfo.Tipo_req
			Me.Obra_req = objRequisicoesInfo.Obra_req
			If objRequisicoesInfo.IsColumnNull(objRequisicoesInfo.ColumnNames().NumReqEmp_Req) Then
                MyBase.SetColumnNull(objRequisicoesInfo.ColumnNames().NumReqEmp_Req)
            Else
    			Me.NumReqEmp_Req = objRequisicoesInfo.NumReqEmp_Req 
    		End If
			If objRequisicoesInfo.IsColumnNull(objRequisicoesInfo.ColumnNames().CodPesRetirou_Req) Then
                MyBase.SetColumnNull(objRequisicoesInfo.ColumnNames().CodPesRetirou_Req)
            Else
    			Me.CodPesRetirou_Req = objRequisicoesInfo.CodPesRetirou_Req 
    		End If
			
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info failing ValidaDados never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(objRequisicoesInfo As RequisicoesInfo)
        Try
            ValidaDados(objRequisicoesInfo)
            MyBase.Insert(objRequisicoesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then pass the whole info to the base Alter.
    ''' </summary>
    Public Sub Alter(objRequisicoesInfo As RequisicoesInfo)
        Try
            ValidaDados(objRequisicoesInfo)
            MyBase.Alter(objRequisicoesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the two key values and delegates to the info overload, so both
    ''' overloads follow the same path.
    ''' </summary>
    Public Sub Delete(Empresa_req As Int16, NumRequisicao_req As Int32)
        Try
            ValidaDELETE(Empresa_req, NumRequisicao_req)

            Dim objRequisicoesInfo As New RequisicoesInfo()
			objRequisicoesInfo.Empresa_req = Empresa_req
			objRequisicoesInfo.NumRequisicao_req = NumRequisicao_req
			Delete(objRequisicoesInfo)
			
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then, if rows are loaded, removes the matching row from the
    ''' in-memory view as well.
    ''' </summary>
    Public Sub Delete(objRequisicoesInfo As RequisicoesInfo)
        Dim objRequisicoes As New Requisicoes()
        Try
            ValidaDELETE(objRequisicoesInfo.Empresa_req, objRequisicoesInfo.NumRequisicao_req)
            MyBase.Delete(objRequisicoesInfo)

            If (Me.RowCount <> 0) Then 
                ' The cursor position and filter are saved before the search and restored after
                ' it, so the caller's place in the recordset is kept.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate info holding only the key drives the search, so other fields in the
                ' caller's object play no part in finding the row.
                Dim objInfo As New RequisicoesInfo()
                objInfo.Empresa_req = objRequisicoesInfo.Empresa_req
                objInfo.NumRequisicao_req = objRequisicoesInfo.NumRequisicao_req
                MyBase.FindByPrimaryKey(objInfo)
                If (Not Me.DefaultView.EOF) Then
                    ' Deletes just the current row and accepts that change. If the key is not
                    ' loaded, EOF skips this and nothing in memory changes.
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
    ''' Builds an info from the current row. Obs_req, NumReqEmp_Req and CodPesRetirou_Req are copied
    ''' only when not null, so a null column keeps the info's default value.
    ''' </summary>
    Public Function GetInfoData() As RequisicoesInfo
        Dim objInfo As New RequisicoesInfo()
        ' The fields are copied only when the view is at neither EOF nor BOF, that is, when there
        ' is a current row. Otherwise the returned info keeps its defaults.
        if (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then 
			objInfo.Empresa_req = Me.Empresa_req
			objInfo.NumRequisicao_req = Me.NumRequisicao_req
			If Not MyBase.IsColumnNull("Obs_req") Then   'Valida se o valor é Nulo
			    objInfo.Obs_req = Me.Obs_req
			End If
			objInfo.UsrCad_req = Me.UsrCad_req
			objInfo.DataCad_req = Me.DataCad_req
			objInfo.Tipo_req = Me.Tipo_req
			objInfo.Obra_req = Me.Obra_req
			If Not MyBase.IsColumnNull("NumReqEmp_Req") Then   'Valida se o valor é Nulo
			    objInfo.NumReqEmp_Req = Me.NumReqEmp_Req
			End If
			If Not MyBase.IsColumnNull("CodPesRetirou_Req") Then   'Valida se o valor é Nulo
			    objInfo.CodPesRetirou_Req = Me.CodPesRetirou_Req
			End If
		End If		
        Return objInfo
    End Function

#End Region	
	
#End Region	

#Region "Metodos Auxiliares"

#End Region	

End Class
