' Maps the AcServico table onto a row-set entity derived from SqlClientEntity. It loads rows with
' a plain SELECT or one filtered by the eight-part key, and exposes each column two ways: as a
' typed property, and as a string property where empty text means NULL. It builds ADO insert,
' update and delete commands whose positional parameters all come from one shared list. The nested
' Where, Aggregate and Joins objects register parameters with the entity's Query the first time a
' column property is read, and cache them until reset. AddNew, Insert and Alter check required
' fields before handing an AcServicoInfo to the base class, and Delete also removes the matching
' row from the loaded set.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work with a derived class. All table-specific SQL in it is
''' built from QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _AcServico
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is the table name that every SQL text below is built from: LoadAll,
		' LoadByPrimaryKey, and the insert and delete commands. It is also the source name passed
		' with each Where registration, so changing it here retargets all of them at once.
		Me.QuerySource = "AcServico"
	End Sub

	''' <summary>
	''' The parameterless form only forwards to the base. The AddNew overload that takes an
	''' AcServicoInfo, further down, is the one that validates, finds or creates a row, and copies
	''' values into it.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' An unfiltered read needs no parameters, so Nothing is passed as the list. The Boolean
		' returned is LoadFromSql's own result for reading every row of the table.
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose eight-part key matches. The arguments arrive in alphabetical name order,
	''' but they are added to the parameter list in table column order (Empresa, Obra, Item, Mes,
	''' Serv, Prod, Contrato, Num). GetDeleteCommand appends its key parameters in that same order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Contrato_acs As Integer, Empresa_acs As Short, Item_acs As String, Mes_acs As Date, Num_acs As Integer, Obra_acs As String, Prod_acs As Integer, Serv_acs As String) As Boolean
		Dim params As New ListDictionary()
		Dim sqlWhere As String = ""

		' Each value is keyed by the parameter object for its column, which carries the @ name,
		' SQL type and size declared in the Parameters class.
		params.Add(Parameters.Empresa_acs, Empresa_acs)
		params.Add(Parameters.Obra_acs, Obra_acs)
		params.Add(Parameters.Item_acs, Item_acs)
		params.Add(Parameters.Mes_acs, Mes_acs)
		params.Add(Parameters.Serv_acs, Serv_acs)
		params.Add(Parameters.Prod_acs, Prod_acs)
		params.Add(Parameters.Contrato_acs, Contrato_acs)
		params.Add(Parameters.Num_acs, Num_acs)

		' CriaDeclaracaoParametros turns the filled list into leading SQL text. The SELECT is
		' appended after that text, so the list must be complete before this call.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' At this point sqlWhere is still the empty string, so this line leaves the text ending in
		' "WHERE ". The key predicate is computed on the next line and only joined on in the
		' LoadFromSql call.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()

		' The final text is the declaration prefix, then SELECT * FROM [AcServico] WHERE, then the
		' predicate from GetWherePrimaryKey. It is run as adCmdText with the eight key values in
		' the list.
		Return MyBase.LoadFromSql(sql & sqlWhere, params, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Holds the filter conditions for the next query. Each column property returns one
	''' WhereParameter, which is created and registered with the entity's Query on its first read
	''' and cached afterwards. Repeated reads of, for example, Where.Empresa_acs therefore work on a
	''' single condition. WhereClauseReset undoes both the cache and the registration.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here builds a new
		''' WhereParameter and registers it. Reading the same column twice therefore adds two
		''' conditions on that column, each starting with the Equal operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				' The clause is kept only as the route to its owning entity. The properties reach
				' the entity's Query through the clause's private _entity field, which a nested
				' class may read.
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					' The condition is built from the column name constant, the matching parameter
					' definition and the Equal operand. It is then registered with QuerySource
					' passed alongside, so it is given the AcServico table as its source.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_acs, Parameters.Empresa_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_acs, Parameters.Obra_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_acs, Parameters.Item_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_acs, Parameters.Mes_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_acs, Parameters.Serv_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_acs, Parameters.Prod_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_acs, Parameters.Contrato_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					' Non-key columns are handled exactly like the key columns, so any of the 18
					' columns can be used as a filter through this tear-off.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_acs, Parameters.Data_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_acs, Parameters.Qtde_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_acs, Parameters.Quem_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_acs, Parameters.Num_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_acs, Parameters.Anexos_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoServ_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoServ_acs, Parameters.ContratoServ_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodAcExeCont_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAcExeCont_acs, Parameters.CodAcExeCont_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLotProd_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLotProd_acs, Parameters.NumLotProd_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPer_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_acs, Parameters.NumPer_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retrabalho_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Retrabalho_acs, Parameters.Retrabalho_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodExternoInteg_acs() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodExternoInteg_acs, Parameters.CodExternoInteg_acs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor. It is the tear-off's only link to the entity whose
			''' Query receives the registrations.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Created on first read and then reused. The tear-off keeps no per-column state, so
		''' reusing one instance does not limit how many conditions it can add.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Both halves are needed. Clearing the cached fields makes the next read of a column
		''' property register a fresh parameter, and FlushWhereParameters is the Query call for the
		''' registered where parameters. With only one half, the cache and the query's parameter
		''' list would no longer match.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_acs_W = nothing
			_Obra_acs_W = nothing
			_Item_acs_W = nothing
			_Mes_acs_W = nothing
			_Serv_acs_W = nothing
			_Prod_acs_W = nothing
			_Contrato_acs_W = nothing
			_Data_acs_W = nothing
			_Qtde_acs_W = nothing
			_Quem_acs_W = nothing
			_Num_acs_W = nothing
			_Anexos_acs_W = nothing
			_ContratoServ_acs_W = nothing
			_CodAcExeCont_acs_W = nothing
			_NumLotProd_acs_W = nothing
			_NumPer_acs_W = nothing
			_Retrabalho_acs_W = nothing
			_CodExternoInteg_acs_W = nothing

			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The first read goes through TearOff, which registers the condition. The result is cached
		''' in the _W field, so later reads return the same object and add nothing until
		''' WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_acs() As WhereParameter 
			Get
				If _Empresa_acs_W Is Nothing Then
					_Empresa_acs_W = TearOff.Empresa_acs
				End If
				Return _Empresa_acs_W
			End Get
		End Property

		Public ReadOnly Property Obra_acs() As WhereParameter 
			Get
				If _Obra_acs_W Is Nothing Then
					_Obra_acs_W = TearOff.Obra_acs
				End If
				Return _Obra_acs_W
			End Get
		End Property

		Public ReadOnly Property Item_acs() As WhereParameter 
			Get
				If _Item_acs_W Is Nothing Then
					_Item_acs_W = TearOff.Item_acs
				End If
				Return _Item_acs_W
			End Get
		End Property

		Public ReadOnly Property Mes_acs() As WhereParameter 
			Get
				If _Mes_acs_W Is Nothing Then
					_Mes_acs_W = TearOff.Mes_acs
				End If
				Return _Mes_acs_W
			End Get
		End Property

		Public ReadOnly Property Serv_acs() As WhereParameter 
			Get
				If _Serv_acs_W Is Nothing Then
					_Serv_acs_W = TearOff.Serv_acs
				End If
				Return _Serv_acs_W
			End Get
		End Property

		Public ReadOnly Property Prod_acs() As WhereParameter 
			Get
				If _Prod_acs_W Is Nothing Then
					_Prod_acs_W = TearOff.Prod_acs
				End If
				Return _Prod_acs_W
			End Get
		End Property

		Public ReadOnly Property Contrato_acs() As WhereParameter 
			Get
				If _Contrato_acs_W Is Nothing Then
					_Contrato_acs_W = TearOff.Contrato_acs
				End If
				Return _Contrato_acs_W
			End Get
		End Property

		Public ReadOnly Property Data_acs() As WhereParameter 
			Get
				If _Data_acs_W Is Nothing Then
					_Data_acs_W = TearOff.Data_acs
				End If
				Return _Data_acs_W
			End Get
		End Property

		Public ReadOnly Property Qtde_acs() As WhereParameter 
			Get
				If _Qtde_acs_W Is Nothing Then
					_Qtde_acs_W = TearOff.Qtde_acs
				End If
				Return _Qtde_acs_W
			End Get
		End Property

		Public ReadOnly Property Quem_acs() As WhereParameter 
			Get
				If _Quem_acs_W Is Nothing Then
					_Quem_acs_W = TearOff.Quem_acs
				End If
				Return _Quem_acs_W
			End Get
		End Property

		Public ReadOnly Property Num_acs() As WhereParameter 
			Get
				If _Num_acs_W Is Nothing Then
					_Num_acs_W = TearOff.Num_acs
				End If
				Return _Num_acs_W
			End Get
		End Property

		Public ReadOnly Property Anexos_acs() As WhereParameter 
			Get
				If _Anexos_acs_W Is Nothing Then
					_Anexos_acs_W = TearOff.Anexos_acs
				End If
				Return _Anexos_acs_W
			End Get
		End Property

		Public ReadOnly Property ContratoServ_acs() As WhereParameter 
			Get
				If _ContratoServ_acs_W Is Nothing Then
					_ContratoServ_acs_W = TearOff.ContratoServ_acs
				End If
				Return _ContratoServ_acs_W
			End Get
		End Property

		Public ReadOnly Property CodAcExeCont_acs() As WhereParameter 
			Get
				If _CodAcExeCont_acs_W Is Nothing Then
					_CodAcExeCont_acs_W = TearOff.CodAcExeCont_acs
				End If
				Return _CodAcExeCont_acs_W
			End Get
		End Property

		Public ReadOnly Property NumLotProd_acs() As WhereParameter 
			Get
				If _NumLotProd_acs_W Is Nothing Then
					_NumLotProd_acs_W = TearOff.NumLotProd_acs
				End If
				Return _NumLotProd_acs_W
			End Get
		End Property

		Public ReadOnly Property NumPer_acs() As WhereParameter 
			Get
				If _NumPer_acs_W Is Nothing Then
					_NumPer_acs_W = TearOff.NumPer_acs
				End If
				Return _NumPer_acs_W
			End Get
		End Property

		Public ReadOnly Property Retrabalho_acs() As WhereParameter 
			Get
				If _Retrabalho_acs_W Is Nothing Then
					_Retrabalho_acs_W = TearOff.Retrabalho_acs
				End If
				Return _Retrabalho_acs_W
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_acs() As WhereParameter 
			Get
				If _CodExternoInteg_acs_W Is Nothing Then
					_CodExternoInteg_acs_W = TearOff.CodExternoInteg_acs
				End If
				Return _CodExternoInteg_acs_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means this clause has not registered a condition for
		''' that column since it was created or last reset.
		''' </summary>
		Private _Empresa_acs_W As WhereParameter = Nothing
		Private _Obra_acs_W As WhereParameter = Nothing
		Private _Item_acs_W As WhereParameter = Nothing
		Private _Mes_acs_W As WhereParameter = Nothing
		Private _Serv_acs_W As WhereParameter = Nothing
		Private _Prod_acs_W As WhereParameter = Nothing
		Private _Contrato_acs_W As WhereParameter = Nothing
		Private _Data_acs_W As WhereParameter = Nothing
		Private _Qtde_acs_W As WhereParameter = Nothing
		Private _Quem_acs_W As WhereParameter = Nothing
		Private _Num_acs_W As WhereParameter = Nothing
		Private _Anexos_acs_W As WhereParameter = Nothing
		Private _ContratoServ_acs_W As WhereParameter = Nothing
		Private _CodAcExeCont_acs_W As WhereParameter = Nothing
		Private _NumLotProd_acs_W As WhereParameter = Nothing
		Private _NumPer_acs_W As WhereParameter = Nothing
		Private _Retrabalho_acs_W As WhereParameter = Nothing
		Private _CodExternoInteg_acs_W As WhereParameter = Nothing

		''' <summary>
		''' _tearOff is created lazily by the TearOff property. _entity is the owning entity handed
		''' in by the Where property, and its Query receives every registration.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Private _entity as BusinessEntity


	''' <summary>
	''' Needs the owning entity, which the Where property supplies as Me.
	''' </summary>
	Public Sub New (entity as BusinessEntity)
		_entity = entity
	End Sub	
	End Class

	''' <summary>
	''' Lazily creates one WhereClause per entity and keeps it. Conditions added through Where
	''' therefore accumulate on the same clause across calls until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			if Not _whereClause Is Nothing then
				Return _whereClause
			End If

			_whereClause = new WhereClause(Me)
		
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause as WhereClause = Nothing 	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same shape as WhereClause, but its properties register AggregateParameter objects through
	''' AddAggregateParameter. Unlike the where registration, that call is not given QuerySource.
	''' Reads of a column property are cached in _W fields until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

#Region "TearOff's"
		''' <summary>
		''' Each property read creates and registers a fresh AggregateParameter, so two reads of one
		''' column give two aggregate entries. The AggregateClause properties read through this
		''' tear-off once per column and cache the result.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_acs() As AggregateParameter
				Get
					' Built from the column name and parameter definition only. No operand is
					' supplied, unlike the where conditions.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_acs, Parameters.Empresa_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_acs, Parameters.Obra_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_acs, Parameters.Item_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_acs, Parameters.Mes_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_acs, Parameters.Serv_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_acs, Parameters.Prod_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_acs, Parameters.Contrato_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_acs, Parameters.Data_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_acs, Parameters.Qtde_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_acs, Parameters.Quem_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_acs, Parameters.Num_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_acs, Parameters.Anexos_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoServ_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoServ_acs, Parameters.ContratoServ_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodAcExeCont_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAcExeCont_acs, Parameters.CodAcExeCont_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLotProd_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLotProd_acs, Parameters.NumLotProd_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPer_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_acs, Parameters.NumPer_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retrabalho_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retrabalho_acs, Parameters.Retrabalho_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodExternoInteg_acs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodExternoInteg_acs, Parameters.CodExternoInteg_acs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Created on first use and reused for every later read. Each of its properties still
		''' creates a new parameter per read, so the caching that keeps one entry per column happens
		''' in the properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Clears every cached aggregate slot and calls FlushAggregateParameters, so the next read
		''' of a column property registers a new aggregate entry instead of returning an old one.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_acs_W = nothing
			_Obra_acs_W = nothing
			_Item_acs_W = nothing
			_Mes_acs_W = nothing
			_Serv_acs_W = nothing
			_Prod_acs_W = nothing
			_Contrato_acs_W = nothing
			_Data_acs_W = nothing
			_Qtde_acs_W = nothing
			_Quem_acs_W = nothing
			_Num_acs_W = nothing
			_Anexos_acs_W = nothing
			_ContratoServ_acs_W = nothing
			_CodAcExeCont_acs_W = nothing
			_NumLotProd_acs_W = nothing
			_NumPer_acs_W = nothing
			_Retrabalho_acs_W = nothing
			_CodExternoInteg_acs_W = nothing

			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The first read registers an aggregate through TearOff and caches it. Later reads return
		''' the cached object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_acs() As AggregateParameter 
			Get
				If _Empresa_acs_W Is Nothing Then
					_Empresa_acs_W = TearOff.Empresa_acs
				End If
				Return _Empresa_acs_W
			End Get
		End Property

		Public ReadOnly Property Obra_acs() As AggregateParameter 
			Get
				If _Obra_acs_W Is Nothing Then
					_Obra_acs_W = TearOff.Obra_acs
				End If
				Return _Obra_acs_W
			End Get
		End Property

		Public ReadOnly Property Item_acs() As AggregateParameter 
			Get
				If _Item_acs_W Is Nothing Then
					_Item_acs_W = TearOff.Item_acs
				End If
				Return _Item_acs_W
			End Get
		End Property

		Public ReadOnly Property Mes_acs() As AggregateParameter 
			Get
				If _Mes_acs_W Is Nothing Then
					_Mes_acs_W = TearOff.Mes_acs
				End If
				Return _Mes_acs_W
			End Get
		End Property

		Public ReadOnly Property Serv_acs() As AggregateParameter 
			Get
				If _Serv_acs_W Is Nothing Then
					_Serv_acs_W = TearOff.Serv_acs
				End If
				Return _Serv_acs_W
			End Get
		End Property

		Public ReadOnly Property Prod_acs() As AggregateParameter 
			Get
				If _Prod_acs_W Is Nothing Then
					_Prod_acs_W = TearOff.Prod_acs
				End If
				Return _Prod_acs_W
			End Get
		End Property

		Public ReadOnly Property Contrato_acs() As AggregateParameter 
			Get
				If _Contrato_acs_W Is Nothing Then
					_Contrato_acs_W = TearOff.Contrato_acs
				End If
				Return _Contrato_acs_W
			End Get
		End Property

		Public ReadOnly Property Data_acs() As AggregateParameter 
			Get
				If _Data_acs_W Is Nothing Then
					_Data_acs_W = TearOff.Data_acs
				End If
				Return _Data_acs_W
			End Get
		End Property

		Public ReadOnly Property Qtde_acs() As AggregateParameter 
			Get
				If _Qtde_acs_W Is Nothing Then
					_Qtde_acs_W = TearOff.Qtde_acs
				End If
				Return _Qtde_acs_W
			End Get
		End Property

		Public ReadOnly Property Quem_acs() As AggregateParameter 
			Get
				If _Quem_acs_W Is Nothing Then
					_Quem_acs_W = TearOff.Quem_acs
				End If
				Return _Quem_acs_W
			End Get
		End Property

		Public ReadOnly Property Num_acs() As AggregateParameter 
			Get
				If _Num_acs_W Is Nothing Then
					_Num_acs_W = TearOff.Num_acs
				End If
				Return _Num_acs_W
			End Get
		End Property

		Public ReadOnly Property Anexos_acs() As AggregateParameter 
			Get
				If _Anexos_acs_W Is Nothing Then
					_Anexos_acs_W = TearOff.Anexos_acs
				End If
				Return _Anexos_acs_W
			End Get
		End Property

		Public ReadOnly Property ContratoServ_acs() As AggregateParameter 
			Get
				If _ContratoServ_acs_W Is Nothing Then
					_ContratoServ_acs_W = TearOff.ContratoServ_acs
				End If
				Return _ContratoServ_acs_W
			End Get
		End Property

		Public ReadOnly Property CodAcExeCont_acs() As AggregateParameter 
			Get
				If _CodAcExeCont_acs_W Is Nothing Then
					_CodAcExeCont_acs_W = TearOff.CodAcExeCont_acs
				End If
				Return _CodAcExeCont_acs_W
			End Get
		End Property

		Public ReadOnly Property NumLotProd_acs() As AggregateParameter 
			Get
				If _NumLotProd_acs_W Is Nothing Then
					_NumLotProd_acs_W = TearOff.NumLotProd_acs
				End If
				Return _NumLotProd_acs_W
			End Get
		End Property

		Public ReadOnly Property NumPer_acs() As AggregateParameter 
			Get
				If _NumPer_acs_W Is Nothing Then
					_NumPer_acs_W = TearOff.NumPer_acs
				End If
				Return _NumPer_acs_W
			End Get
		End Property

		Public ReadOnly Property Retrabalho_acs() As AggregateParameter 
			Get
				If _Retrabalho_acs_W Is Nothing Then
					_Retrabalho_acs_W = TearOff.Retrabalho_acs
				End If
				Return _Retrabalho_acs_W
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_acs() As AggregateParameter 
			Get
				If _CodExternoInteg_acs_W Is Nothing Then
					_CodExternoInteg_acs_W = TearOff.CodExternoInteg_acs
				End If
				Return _CodExternoInteg_acs_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate properties. They reuse the _W suffix of the where cache
		''' but hold AggregateParameter objects and belong only to this clause.
		''' </summary>
		Private _Empresa_acs_W As AggregateParameter = Nothing
		Private _Obra_acs_W As AggregateParameter = Nothing
		Private _Item_acs_W As AggregateParameter = Nothing
		Private _Mes_acs_W As AggregateParameter = Nothing
		Private _Serv_acs_W As AggregateParameter = Nothing
		Private _Prod_acs_W As AggregateParameter = Nothing
		Private _Contrato_acs_W As AggregateParameter = Nothing
		Private _Data_acs_W As AggregateParameter = Nothing
		Private _Qtde_acs_W As AggregateParameter = Nothing
		Private _Quem_acs_W As AggregateParameter = Nothing
		Private _Num_acs_W As AggregateParameter = Nothing
		Private _Anexos_acs_W As AggregateParameter = Nothing
		Private _ContratoServ_acs_W As AggregateParameter = Nothing
		Private _CodAcExeCont_acs_W As AggregateParameter = Nothing
		Private _NumLotProd_acs_W As AggregateParameter = Nothing
		Private _NumPer_acs_W As AggregateParameter = Nothing
		Private _Retrabalho_acs_W As AggregateParameter = Nothing
		Private _CodExternoInteg_acs_W As AggregateParameter = Nothing

		Private _tearOff As TearOffAggregateParameter
		Private _entity as BusinessEntity


	''' <summary>
	''' Needs the owning entity, supplied as Me by the Aggregate property.
	''' </summary>
	Public Sub New (entity as BusinessEntity) 
		_entity = entity
	End Sub	
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first access and kept, so aggregates requested
	''' through it accumulate until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			if Not _aggregateClause Is Nothing then
				Return _aggregateClause
			End If

			_aggregateClause = new AggregateClause(Me)
		
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause as AggregateClause = Nothing 	
#End Region	

	''' <summary>
	''' Builds INSERT INTO [AcServico] (columns) VALUES (?, ...) from whatever parameters
	''' CreateParameters appended. ADO binds ? placeholders by position, so the column list and the
	''' parameter collection share one order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim sqlFields As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sqlValues As System.Text.StringBuilder = New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			' The column name is the parameter name with @ removed. For example, @Empresa_acs
			' gives "[Empresa_acs],", and each column adds one "?," to the values list.
			sqlFields.Append ("["& param.Name.Replace("@","")& "],")
			sqlValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. With the 18 parameters
		' from CreateParameters this gives 18 bracketed columns and 18 placeholders. An empty
		' collection would make the length -1 and StringBuilder would throw, but CreateParameters
		' appends all 18 every time.
		cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1) )

 		Return cmd
  
	End Function	
	
	''' <summary>
	''' Uses the same parameter set and order as the insert command. The SQL text comes from the
	''' base GetSQLUpdate, which receives the already-filled collection, so CreateParameters has to
	''' run first.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = new CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd		

	End Function	
	
	''' <summary>
	''' Appends only the eight key parameters, in the same order LoadByPrimaryKey adds them. The
	''' text is the declaration prefix from CriaDeclaracaoParametros, then DELETE FROM [AcServico]
	''' WHERE and the key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sqlFields As New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append ( Parameters.Empresa_acs )
		cmd.Parameters.Append ( Parameters.Obra_acs )
		cmd.Parameters.Append ( Parameters.Item_acs )
		cmd.Parameters.Append ( Parameters.Mes_acs )
		cmd.Parameters.Append ( Parameters.Serv_acs )
		cmd.Parameters.Append ( Parameters.Prod_acs )
		cmd.Parameters.Append ( Parameters.Contrato_acs )
		cmd.Parameters.Append ( Parameters.Num_acs )

		' The command text starts with what CriaDeclaracaoParametros builds from the parameters
		' already appended. The DELETE is then added with +=, so this assignment has to come
		' first.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource  & "]" & " WHERE " & Me.GetWherePrimaryKey() 

		Return cmd
	End Function

	''' <summary>
	''' Appends all 18 column parameters in table column order. Both the insert and update text are
	''' generated from this collection, so a new column needs an entry here and in the Parameters
	''' class. The order decides which value binds to which ? placeholder.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append ( Parameters.Empresa_acs )

		cmd.Parameters.Append ( Parameters.Obra_acs )

		cmd.Parameters.Append ( Parameters.Item_acs )

		cmd.Parameters.Append ( Parameters.Mes_acs )

		cmd.Parameters.Append ( Parameters.Serv_acs )

		cmd.Parameters.Append ( Parameters.Prod_acs )

		cmd.Parameters.Append ( Parameters.Contrato_acs )

		cmd.Parameters.Append ( Parameters.Data_acs )

		cmd.Parameters.Append ( Parameters.Qtde_acs )

		cmd.Parameters.Append ( Parameters.Quem_acs )

		cmd.Parameters.Append ( Parameters.Num_acs )

		cmd.Parameters.Append ( Parameters.Anexos_acs )

		cmd.Parameters.Append ( Parameters.ContratoServ_acs )

		cmd.Parameters.Append ( Parameters.CodAcExeCont_acs )

		cmd.Parameters.Append ( Parameters.NumLotProd_acs )

		cmd.Parameters.Append ( Parameters.NumPer_acs )

		cmd.Parameters.Append ( Parameters.Retrabalho_acs )

		cmd.Parameters.Append ( Parameters.CodExternoInteg_acs )

	End Sub	

	''' <summary>
	''' Lists the eight key columns in alphabetical order, which matches the argument order of
	''' LoadByPrimaryKey and Delete. The parameter lists elsewhere follow table column order
	''' instead, so positions differ: Contrato_acs is first here but seventh in those lists.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		'Suporte a chave primária composta
		Return New String () {  "Contrato_acs",  "Empresa_acs",  "Item_acs",  "Mes_acs",  "Num_acs",  "Obra_acs",  "Prod_acs",  "Serv_acs" }
	End Function

	''' <summary>
	''' Index is zero-based and clamped at both ends. With five rows, Index 2 rewinds and moves
	''' twice to the third row, Index 0 or below stays on the first row, and Index 5 or more moves
	''' four times to the last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' With no rows, any Index of zero or more takes the first branch, and its loop (0 To -2)
		' runs zero times, so only Rewind happens. A negative Index takes the second branch, which
		' is also just Rewind.
		Dim I As Integer

		' This branch makes RowCount - 1 moves from the start, so it ends on the last row.
		If Index >= Me.RowCount Then
			Rewind()
			For I = 0 To Me.RowCount -2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			For I = 0 To (Index - 1)
				MoveNext()
			Next
		End If
	End Sub


	''' <summary>
	''' Creates the proxy once and hands it to Query.SetJoins at that point. Joins added to it later
	''' are seen through the same object, and later reads return the stored proxy without calling
	''' SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get

			If _joins Is Nothing then
				_joins = new JoinsProxy() 
				Me.Query.SetJoins(_joins)
			End If

			return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing 	

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New() 
			MyBase.New()
		End Sub		

		''' <summary>
		''' On every call, wraps the JoinParameter stored under the alias in a new JoinClause, or
		''' returns Nothing for an alias that is not present. Each call makes a fresh wrapper, so
		''' its cached _J fields do not carry over between calls. Repeat lookups still reach the
		''' same conditions, because the tear-off finds them by column name in JoinConditions.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If Contains( JoinedAlias ) Then
					Return New JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Wraps one joined table's JoinParameter. Its column properties add Equal conditions on
	''' AcServico columns, and AddJoinCondition adds one for any parameter, optionally qualified by
	''' another join's alias. The result-column methods forward to the JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		#Region "TearOff"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these properties first look for a condition
		''' already stored under the column name and reuse it. A column therefore never gets a
		''' second condition through this route.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
			Public Sub New (clause As JoinParameter)
				Me._clause = clause
			End Sub

		#Region "JoinParameter Members"

			Public ReadOnly Property Empresa_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_acs) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_acs)
					Else
						' New conditions use the Equal operand and pass "AcServico" as the last
						' constructor argument. AddJoinCondition below passes Nothing in that
						' position instead.
						where = New JoinCondition(ColumnNames.Empresa_acs, Parameters.Empresa_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_acs) Then
						where = _clause.JoinConditions(ColumnNames.Obra_acs)
					Else
						where = New JoinCondition(ColumnNames.Obra_acs, Parameters.Obra_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Item_acs) Then
						where = _clause.JoinConditions(ColumnNames.Item_acs)
					Else
						where = New JoinCondition(ColumnNames.Item_acs, Parameters.Item_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_acs) Then
						where = _clause.JoinConditions(ColumnNames.Mes_acs)
					Else
						where = New JoinCondition(ColumnNames.Mes_acs, Parameters.Mes_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_acs) Then
						where = _clause.JoinConditions(ColumnNames.Serv_acs)
					Else
						where = New JoinCondition(ColumnNames.Serv_acs, Parameters.Serv_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_acs) Then
						where = _clause.JoinConditions(ColumnNames.Prod_acs)
					Else
						where = New JoinCondition(ColumnNames.Prod_acs, Parameters.Prod_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_acs) Then
						where = _clause.JoinConditions(ColumnNames.Contrato_acs)
					Else
						where = New JoinCondition(ColumnNames.Contrato_acs, Parameters.Contrato_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Data_acs) Then
						where = _clause.JoinConditions(ColumnNames.Data_acs)
					Else
						where = New JoinCondition(ColumnNames.Data_acs, Parameters.Data_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_acs) Then
						where = _clause.JoinConditions(ColumnNames.Qtde_acs)
					Else
						where = New JoinCondition(ColumnNames.Qtde_acs, Parameters.Qtde_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Quem_acs) Then
						where = _clause.JoinConditions(ColumnNames.Quem_acs)
					Else
						where = New JoinCondition(ColumnNames.Quem_acs, Parameters.Quem_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_acs) Then
						where = _clause.JoinConditions(ColumnNames.Num_acs)
					Else
						where = New JoinCondition(ColumnNames.Num_acs, Parameters.Num_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_acs) Then
						where = _clause.JoinConditions(ColumnNames.Anexos_acs)
					Else
						where = New JoinCondition(ColumnNames.Anexos_acs, Parameters.Anexos_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoServ_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ContratoServ_acs) Then
						where = _clause.JoinConditions(ColumnNames.ContratoServ_acs)
					Else
						where = New JoinCondition(ColumnNames.ContratoServ_acs, Parameters.ContratoServ_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodAcExeCont_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodAcExeCont_acs) Then
						where = _clause.JoinConditions(ColumnNames.CodAcExeCont_acs)
					Else
						where = New JoinCondition(ColumnNames.CodAcExeCont_acs, Parameters.CodAcExeCont_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLotProd_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumLotProd_acs) Then
						where = _clause.JoinConditions(ColumnNames.NumLotProd_acs)
					Else
						where = New JoinCondition(ColumnNames.NumLotProd_acs, Parameters.NumLotProd_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPer_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumPer_acs) Then
						where = _clause.JoinConditions(ColumnNames.NumPer_acs)
					Else
						where = New JoinCondition(ColumnNames.NumPer_acs, Parameters.NumPer_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Retrabalho_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Retrabalho_acs) Then
						where = _clause.JoinConditions(ColumnNames.Retrabalho_acs)
					Else
						where = New JoinCondition(ColumnNames.Retrabalho_acs, Parameters.Retrabalho_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodExternoInteg_acs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodExternoInteg_acs) Then
						where = _clause.JoinConditions(ColumnNames.CodExternoInteg_acs)
					Else
						where = New JoinCondition(ColumnNames.CodExternoInteg_acs, Parameters.CodExternoInteg_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcServico")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		#End Region

			''' <summary>
			''' The JoinParameter shared with the owning JoinClause. Both add to and read from its
			''' JoinConditions dictionary.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region


		''' <summary>
		''' Every member of the clause reads or changes this JoinParameter, so it must not be
		''' Nothing.
		''' </summary>
		Public Sub New(ByVal JParameter as JoinParameter )
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards to AddResultColumnFromJoinedTable on the wrapped JoinParameter. The name is
		''' passed unchanged, with no bracketing or alias added here.
		''' </summary>
		Public Sub AddResultColumn (ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable (ColumnName)
		End Sub

		''' <summary>
		''' Forwards to ClearResultColumnFromJoinedTable on the wrapped JoinParameter. It leaves the
		''' join conditions untouched.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clearing the conditions also resets the cached _J fields to Nothing, so the next read
		''' registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_acs_J = Nothing
			_Obra_acs_J = Nothing
			_Item_acs_J = Nothing
			_Mes_acs_J = Nothing
			_Serv_acs_J = Nothing
			_Prod_acs_J = Nothing
			_Contrato_acs_J = Nothing
			_Data_acs_J = Nothing
			_Qtde_acs_J = Nothing
			_Quem_acs_J = Nothing
			_Num_acs_J = Nothing
			_Anexos_acs_J = Nothing
			_ContratoServ_acs_J = Nothing
			_CodAcExeCont_acs_J = Nothing
			_NumLotProd_acs_J = Nothing
			_NumPer_acs_J = Nothing
			_Retrabalho_acs_J = Nothing
			_CodExternoInteg_acs_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates a condition keyed by the computed column name. When that key already
		''' exists, the stored condition is returned and the Operand argument is ignored, so a
		''' second call cannot change the operator.
		''' </summary>
		Public Function AddJoinCondition ( FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As Talledex.UAU.DAL.JoinCondition
			Dim ColumnName As String

			'Obtendo o nome da coluna
			If FromJoinClause Is Nothing Then
				' With no other clause, the key is the bare column name. For example, @Num_acs
				' gives Num_acs.
				ColumnName = ColumnParameter.Name.Replace("@", "") 
			Else
				' Qualifies the column with the other join's alias. For example, a clause aliased
				' Srv with @Num_acs gives [Srv].[Num_acs]. The other clause's private field is
				' readable here because both objects are JoinClause instances.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey( ColumnName ) Then
				jc = _joinparameter.JoinConditions(ColumnName)
			Else
				jc = new Talledex.UAU.DAL.JoinCondition( ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing )
				_joinparameter.AddJoinCondition(jc)
			End If
	
			Return jc
		End Function

		''' <summary>
		''' The first read fetches the condition through the tear-off, and later reads return the
		''' cached one until ClearJoinConditions resets it.
		''' </summary>
		Public ReadOnly Property Empresa_acs() As JoinCondition
			Get
				If _Empresa_acs_J Is Nothing Then
					_Empresa_acs_J = TearOff.Empresa_acs
				End If
				Return _Empresa_acs_J
			End Get
		End Property

		Public ReadOnly Property Obra_acs() As JoinCondition
			Get
				If _Obra_acs_J Is Nothing Then
					_Obra_acs_J = TearOff.Obra_acs
				End If
				Return _Obra_acs_J
			End Get
		End Property

		Public ReadOnly Property Item_acs() As JoinCondition
			Get
				If _Item_acs_J Is Nothing Then
					_Item_acs_J = TearOff.Item_acs
				End If
				Return _Item_acs_J
			End Get
		End Property

		Public ReadOnly Property Mes_acs() As JoinCondition
			Get
				If _Mes_acs_J Is Nothing Then
					_Mes_acs_J = TearOff.Mes_acs
				End If
				Return _Mes_acs_J
			End Get
		End Property

		Public ReadOnly Property Serv_acs() As JoinCondition
			Get
				If _Serv_acs_J Is Nothing Then
					_Serv_acs_J = TearOff.Serv_acs
				End If
				Return _Serv_acs_J
			End Get
		End Property

		Public ReadOnly Property Prod_acs() As JoinCondition
			Get
				If _Prod_acs_J Is Nothing Then
					_Prod_acs_J = TearOff.Prod_acs
				End If
				Return _Prod_acs_J
			End Get
		End Property

		Public ReadOnly Property Contrato_acs() As JoinCondition
			Get
				If _Contrato_acs_J Is Nothing Then
					_Contrato_acs_J = TearOff.Contrato_acs
				End If
				Return _Contrato_acs_J
			End Get
		End Property

		Public ReadOnly Property Data_acs() As JoinCondition
			Get
				If _Data_acs_J Is Nothing Then
					_Data_acs_J = TearOff.Data_acs
				End If
				Return _Data_acs_J
			End Get
		End Property

		Public ReadOnly Property Qtde_acs() As JoinCondition
			Get
				If _Qtde_acs_J Is Nothing Then
					_Qtde_acs_J = TearOff.Qtde_acs
				End If
				Return _Qtde_acs_J
			End Get
		End Property

		Public ReadOnly Property Quem_acs() As JoinCondition
			Get
				If _Quem_acs_J Is Nothing Then
					_Quem_acs_J = TearOff.Quem_acs
				End If
				Return _Quem_acs_J
			End Get
		End Property

		Public ReadOnly Property Num_acs() As JoinCondition
			Get
				If _Num_acs_J Is Nothing Then
					_Num_acs_J = TearOff.Num_acs
				End If
				Return _Num_acs_J
			End Get
		End Property

		Public ReadOnly Property Anexos_acs() As JoinCondition
			Get
				If _Anexos_acs_J Is Nothing Then
					_Anexos_acs_J = TearOff.Anexos_acs
				End If
				Return _Anexos_acs_J
			End Get
		End Property

		Public ReadOnly Property ContratoServ_acs() As JoinCondition
			Get
				If _ContratoServ_acs_J Is Nothing Then
					_ContratoServ_acs_J = TearOff.ContratoServ_acs
				End If
				Return _ContratoServ_acs_J
			End Get
		End Property

		Public ReadOnly Property CodAcExeCont_acs() As JoinCondition
			Get
				If _CodAcExeCont_acs_J Is Nothing Then
					_CodAcExeCont_acs_J = TearOff.CodAcExeCont_acs
				End If
				Return _CodAcExeCont_acs_J
			End Get
		End Property

		Public ReadOnly Property NumLotProd_acs() As JoinCondition
			Get
				If _NumLotProd_acs_J Is Nothing Then
					_NumLotProd_acs_J = TearOff.NumLotProd_acs
				End If
				Return _NumLotProd_acs_J
			End Get
		End Property

		Public ReadOnly Property NumPer_acs() As JoinCondition
			Get
				If _NumPer_acs_J Is Nothing Then
					_NumPer_acs_J = TearOff.NumPer_acs
				End If
				Return _NumPer_acs_J
			End Get
		End Property

		Public ReadOnly Property Retrabalho_acs() As JoinCondition
			Get
				If _Retrabalho_acs_J Is Nothing Then
					_Retrabalho_acs_J = TearOff.Retrabalho_acs
				End If
				Return _Retrabalho_acs_J
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_acs() As JoinCondition
			Get
				If _CodExternoInteg_acs_J Is Nothing Then
					_CodExternoInteg_acs_J = TearOff.CodExternoInteg_acs
				End If
				Return _CodExternoInteg_acs_J
			End Get
		End Property

		''' <summary>
		''' Nothing in a slot only means this wrapper has not read that column yet. The condition
		''' itself may already exist in JoinConditions from an earlier wrapper over the same
		''' JoinParameter.
		''' </summary>
		Private _Empresa_acs_J As JoinCondition = Nothing
		Private _Obra_acs_J As JoinCondition = Nothing
		Private _Item_acs_J As JoinCondition = Nothing
		Private _Mes_acs_J As JoinCondition = Nothing
		Private _Serv_acs_J As JoinCondition = Nothing
		Private _Prod_acs_J As JoinCondition = Nothing
		Private _Contrato_acs_J As JoinCondition = Nothing
		Private _Data_acs_J As JoinCondition = Nothing
		Private _Qtde_acs_J As JoinCondition = Nothing
		Private _Quem_acs_J As JoinCondition = Nothing
		Private _Num_acs_J As JoinCondition = Nothing
		Private _Anexos_acs_J As JoinCondition = Nothing
		Private _ContratoServ_acs_J As JoinCondition = Nothing
		Private _CodAcExeCont_acs_J As JoinCondition = Nothing
		Private _NumLotProd_acs_J As JoinCondition = Nothing
		Private _NumPer_acs_J As JoinCondition = Nothing
		Private _Retrabalho_acs_J As JoinCondition = Nothing
		Private _CodExternoInteg_acs_J As JoinCondition = Nothing

		''' <summary>
		''' _tearOff is built on first use from the same _joinparameter. The two objects therefore
		''' always act on one JoinConditions dictionary.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter

	End Class

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read rather than keeping a stored
	''' instance. Names carry the @ prefix that the insert and join code strips to get column names.
	''' The VarChar sizes (5, 50, 10, 8, 20) give the text lengths, and types without a length pass
	''' 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
	
		Public Shared ReadOnly Property Empresa_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_acs", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_acs", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Item_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_acs", SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mes_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_acs", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Serv_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_acs", SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Prod_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_acs", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Contrato_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_acs", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Data_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_acs", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Qtde_acs As Parameter
			Get
				' The only parameter built from an ADO DataTypeEnum instead of SqlDbType. It is
				' also the only one given two numbers, 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_acs", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Quem_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_acs", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property Num_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_acs", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_acs", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ContratoServ_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContratoServ_acs", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodAcExeCont_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodAcExeCont_acs", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumLotProd_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumLotProd_acs", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumPer_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPer_acs", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Retrabalho_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Retrabalho_acs", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodExternoInteg_acs As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodExternoInteg_acs", SqlDbType.VarChar, 20)
			End Get
		End Property
		

	End Class
#End Region	

	''' <summary>
	''' Only the not-null check runs here. Throw with no argument rethrows the same exception, so
	''' callers see ExceptionValoresInvalidos as raised.
	''' </summary>
	Private Sub ValidaDados(objAcServicoInfo as AcServicoInfo)
		Try			
			ValidaDadosNotNull(objAcServicoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	private Sub ValidaDELETE(Contrato_acs As Int32, Empresa_acs As Int16, Item_acs As string, Mes_acs As DateTime, Num_acs As Int32, Obra_acs As string, Prod_acs As Int32, Serv_acs As string)
	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so one exception names them all in a
	''' comma-terminated list. For example, missing Obra_acs and Data_acs gives
	''' "Obra_acs,Data_acs,". The numeric key columns and Retrabalho_acs are value types and are not
	''' checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(objAcServicoInfo as AcServicoInfo)
		Dim camposInvalidos as String = ""

		Try

			If objAcServicoInfo.Obra_acs Is Nothing Then
				camposInvalidos = camposInvalidos & "Obra_acs,"
			End If

			If objAcServicoInfo.Item_acs Is Nothing Then
				camposInvalidos = camposInvalidos & "Item_acs,"
			End If

			' A date equal to what CDate returns for the midnight text counts as missing. This is
			' the date counterpart of the Nothing checks on the string columns.
			If objAcServicoInfo.Mes_acs = CDate("#12:00:00 AM#") Then
				camposInvalidos = camposInvalidos & "Mes_acs,"
			End If

			If objAcServicoInfo.Serv_acs Is Nothing Then
				camposInvalidos = camposInvalidos & "Serv_acs,"
			End If

			If objAcServicoInfo.Data_acs = CDate("#12:00:00 AM#") Then
				camposInvalidos = camposInvalidos & "Data_acs,"
			End If

			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If

		Catch ex As Exception
			Throw
		End Try 

	End Sub

	''' <summary>
	''' Works like an upsert on the loaded rows. It validates, then either adds a new row or reuses
	''' the row found by key, and in both cases copies every column from the info object into the
	''' current row.
	''' </summary>
	Public Overloads Sub AddNew(objAcServicoInfo as AcServicoInfo)	
		Try

			ValidaDados(objAcServicoInfo)

			' With no rows loaded there is nothing to search, so a row is added straight away
			' without calling FindByPrimaryKey.
			If Me.RowCount = 0 Then
				MyBase.AddNew()
			Else
				MyBase.FindByPrimaryKey( objAcServicoInfo )
				' EOF after the key search is taken as no match, so a new row is added. Otherwise
				' the found row stays current and is overwritten below, including its key columns
				' with the same key values.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If

			' Key and required columns are copied as they are. The optional ones below are copied
			' only when the info object has a value, and are set NULL otherwise, so a reused row
			' loses old values for columns the info leaves null.
			Me.Empresa_acs = objAcServicoInfo.Empresa_acs
			Me.Obra_acs = objAcServicoInfo.Obra_acs
			Me.Item_acs = objAcServicoInfo.Item_acs
			Me.Mes_acs = objAcServicoInfo.Mes_acs
			Me.Serv_acs = objAcServicoInfo.Serv_acs
			Me.Prod_acs = objAcServicoInfo.Prod_acs
			Me.Contrato_acs = objAcServicoInfo.Contrato_acs
			Me.Data_acs = objAcServicoInfo.Data_acs
			if objAcServicoInfo.IsColumnNull( objAcServicoInfo.ColumnNames().Qtde_acs )  Then
				SetColumnNull(objAcServicoInfo.ColumnNames().Qtde_acs )
			Else
				Me.Qtde_acs = objAcServicoInfo.Qtde_acs
			End If
			if objAcServicoInfo.IsColumnNull( objAcServicoInfo.ColumnNames().Quem_acs )  Then
				SetColumnNull(objAcServicoInfo.ColumnNames().Quem_acs )
			Else
				Me.Quem_acs = objAcServicoInfo.Quem_acs
			End If
			Me.Num_acs = objAcServicoInfo.Num_acs
			if objAcServicoInfo.IsColumnNull( objAcServicoInfo.ColumnNames().Anexos_acs )  Then
				SetColumnNull(objAcServicoInfo.ColumnNames().Anexos_acs )
			Else
				Me.Anexos_acs = objAcServicoInfo.Anexos_acs
			End If
			if objAcServicoInfo.IsColumnNull( objAcServicoInfo.ColumnNames().ContratoServ_acs )  Then
				SetColumnNull(objAcServicoInfo.ColumnNames().ContratoServ_acs )
			Else
				Me.ContratoServ_acs = objAcServicoInfo.ContratoServ_acs
			End If
			if objAcServicoInfo.IsColumnNull( objAcServicoInfo.ColumnNames().CodAcExeCont_acs )  Then
				SetColumnNull(objAcServicoInfo.ColumnNames().CodAcExeCont_acs )
			Else
				Me.CodAcExeCont_acs = objAcServicoInfo.CodAcExeCont_acs
			End If
			if objAcServicoInfo.IsColumnNull( objAcServicoInfo.ColumnNames().NumLotProd_acs )  Then
				SetColumnNull(objAcServicoInfo.ColumnNames().NumLotProd_acs )
			Else
				Me.NumLotProd_acs = objAcServicoInfo.NumLotProd_acs
			End If
			if objAcServicoInfo.IsColumnNull( objAcServicoInfo.ColumnNames().NumPer_acs )  Then
				SetColumnNull(objAcServicoInfo.ColumnNames().NumPer_acs )
			Else
				Me.NumPer_acs = objAcServicoInfo.NumPer_acs
			End If
			' Retrabalho_acs is assigned directly, like the key columns, with no null branch
			' around it.
			Me.Retrabalho_acs = objAcServicoInfo.Retrabalho_acs
			if objAcServicoInfo.IsColumnNull( objAcServicoInfo.ColumnNames().CodExternoInteg_acs )  Then
				SetColumnNull(objAcServicoInfo.ColumnNames().CodExternoInteg_acs )
			Else
				Me.CodExternoInteg_acs = objAcServicoInfo.CodExternoInteg_acs
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation happens before the base class sees the object. A missing required field stops the
	''' insert with ExceptionValoresInvalidos, and MyBase.Insert is not reached.
	''' </summary>
	Public Sub Insert(objAcServicoInfo as AcServicoInfo)	
		Try
			ValidaDados(objAcServicoInfo)

			MyBase.Insert(objAcServicoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same required-field check as Insert before MyBase.Alter. An info object with a
	''' missing required field is therefore never passed on for update.
	''' </summary>
	Public Sub Alter(objAcServicoInfo as AcServicoInfo)
		Try
			ValidaDados(objAcServicoInfo)
			MyBase.Alter(objAcServicoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Packs the eight key values into a new AcServicoInfo with only the key fields set, then
	''' passes it to the overload below. Both forms follow the same path.
	''' </summary>
	Public Sub Delete(Contrato_acs As Int32, Empresa_acs As Int16, Item_acs As string, Mes_acs As DateTime, Num_acs As Int32, Obra_acs As string, Prod_acs As Int32, Serv_acs As string)
		Try
			ValidaDELETE(Contrato_acs, Empresa_acs, Item_acs, Mes_acs, Num_acs, Obra_acs, Prod_acs, Serv_acs)
			Dim objAcServicoInfo As AcServicoInfo = New AcServicoInfo()
			objAcServicoInfo.Empresa_acs = Empresa_acs
			objAcServicoInfo.Obra_acs = Obra_acs
			objAcServicoInfo.Item_acs = Item_acs
			objAcServicoInfo.Mes_acs = Mes_acs
			objAcServicoInfo.Serv_acs = Serv_acs
			objAcServicoInfo.Prod_acs = Prod_acs
			objAcServicoInfo.Contrato_acs = Contrato_acs
			objAcServicoInfo.Num_acs = Num_acs
			Delete(objAcServicoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Calls MyBase.Delete first, then keeps the loaded rows in step by removing the matching row
	''' locally, if one is loaded.
	''' </summary>
	Public Sub Delete(objAcServicoInfo as AcServicoInfo)
		Dim objAcServico As AcServico = New AcServico() 

		Try
			ValidaDELETE(objAcServicoInfo.Contrato_acs, objAcServicoInfo.Empresa_acs, objAcServicoInfo.Item_acs, objAcServicoInfo.Mes_acs, objAcServicoInfo.Num_acs, objAcServicoInfo.Obra_acs, objAcServicoInfo.Prod_acs, objAcServicoInfo.Serv_acs)

			MyBase.Delete(objAcServicoInfo)

			' With no rows loaded there is nothing to remove locally. Position and filter are not
			' stored, so the restore call is skipped as well.
			If Me.RowCount = 0 Then
				Exit Sub
			End If

			' The key search below moves the current row, so position and filter are stored here
			' and restored after the local removal.
			MyBase.ArmazenarPosicaoEFiltro()

			' The search object carries only the eight key columns, copied from the info object,
			' which is all FindByPrimaryKey is given.
			dim filter as New AcServicoInfo
			filter.Empresa_acs = objAcServicoInfo.Empresa_acs
			filter.Obra_acs = objAcServicoInfo.Obra_acs
			filter.Item_acs = objAcServicoInfo.Item_acs
			filter.Mes_acs = objAcServicoInfo.Mes_acs
			filter.Serv_acs = objAcServicoInfo.Serv_acs
			filter.Prod_acs = objAcServicoInfo.Prod_acs
			filter.Contrato_acs = objAcServicoInfo.Contrato_acs
			filter.Num_acs = objAcServicoInfo.Num_acs

			MyBase.FindByPrimaryKey( filter )

			If Not Me.DefaultView.EOF Then
				' Removes only the current row from the view, then calls AcceptChanges for that
				' current row only.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If

			MyBase.RestaurarPosicaoFiltro()

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As AcServicoInfo
		Dim objAcServicoInfo As AcServicoInfo = New AcServicoInfo()

		' The copy is skipped when EOF or BOF is true, which means there is no current row. In
		' that case an unfilled info object is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objAcServicoInfo.Empresa_acs = Me.Empresa_acs
			objAcServicoInfo.Obra_acs = Me.Obra_acs
			objAcServicoInfo.Item_acs = Me.Item_acs
			objAcServicoInfo.Mes_acs = Me.Mes_acs
			objAcServicoInfo.Serv_acs = Me.Serv_acs
			objAcServicoInfo.Prod_acs = Me.Prod_acs
			objAcServicoInfo.Contrato_acs = Me.Contrato_acs
			objAcServicoInfo.Data_acs = Me.Data_acs
			' Nullable columns are copied only when not NULL, so the info object keeps its own
			' default for them. Key columns, Data_acs and Retrabalho_acs are read without that
			' check.
			If Not me.IsColumnNull("Qtde_acs") Then
				objAcServicoInfo.Qtde_acs = Me.Qtde_acs
			End If
			If Not me.IsColumnNull("Quem_acs") Then
				objAcServicoInfo.Quem_acs = Me.Quem_acs
			End If
			objAcServicoInfo.Num_acs = Me.Num_acs
			If Not me.IsColumnNull("Anexos_acs") Then
				objAcServicoInfo.Anexos_acs = Me.Anexos_acs
			End If
			If Not me.IsColumnNull("ContratoServ_acs") Then
				objAcServicoInfo.ContratoServ_acs = Me.ContratoServ_acs
			End If
			If Not me.IsColumnNull("CodAcExeCont_acs") Then
				objAcServicoInfo.CodAcExeCont_acs = Me.CodAcExeCont_acs
			End If
			If Not me.IsColumnNull("NumLotProd_acs") Then
				objAcServicoInfo.NumLotProd_acs = Me.NumLotProd_acs
			End If
			If Not me.IsColumnNull("NumPer_acs") Then
				objAcServicoInfo.NumPer_acs = Me.NumPer_acs
			End If
			objAcServicoInfo.Retrabalho_acs = Me.Retrabalho_acs
			If Not me.IsColumnNull("CodExternoInteg_acs") Then
				objAcServicoInfo.CodExternoInteg_acs = Me.CodExternoInteg_acs
			End If
		End If

		Return objAcServicoInfo   
	End Function

	''' <summary>
	''' Compile-time constants for the 18 column names, used by the s_ properties and by the Where,
	''' Aggregate and Join builders. Each matches its parameter name with the @ removed.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames	
		Public Const Empresa_acs As String = "Empresa_acs"
		Public Const Obra_acs As String = "Obra_acs"
		Public Const Item_acs As String = "Item_acs"
		Public Const Mes_acs As String = "Mes_acs"
		Public Const Serv_acs As String = "Serv_acs"
		Public Const Prod_acs As String = "Prod_acs"
		Public Const Contrato_acs As String = "Contrato_acs"
		Public Const Data_acs As String = "Data_acs"
		Public Const Qtde_acs As String = "Qtde_acs"
		Public Const Quem_acs As String = "Quem_acs"
		Public Const Num_acs As String = "Num_acs"
		Public Const Anexos_acs As String = "Anexos_acs"
		Public Const ContratoServ_acs As String = "ContratoServ_acs"
		Public Const CodAcExeCont_acs As String = "CodAcExeCont_acs"
		Public Const NumLotProd_acs As String = "NumLotProd_acs"
		Public Const NumPer_acs As String = "NumPer_acs"
		Public Const Retrabalho_acs As String = "Retrabalho_acs"
		Public Const CodExternoInteg_acs As String = "CodExternoInteg_acs"
	End Class

	''' <summary>
	''' Exposes the same 18 names to COM callers as instance properties. The constant class above is
	''' marked ComVisible(False).
	''' </summary>
	<ComClass()> _
	Public class AcServicoColumnNames	        

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Empresa_acs as String
			Get
				Return "Empresa_acs" 
			End Get 
		End Property

		Public ReadOnly Property Obra_acs as String
			Get
				Return "Obra_acs" 
			End Get 
		End Property

		Public ReadOnly Property Item_acs as String
			Get
				Return "Item_acs" 
			End Get 
		End Property

		Public ReadOnly Property Mes_acs as String
			Get
				Return "Mes_acs" 
			End Get 
		End Property

		Public ReadOnly Property Serv_acs as String
			Get
				Return "Serv_acs" 
			End Get 
		End Property

		Public ReadOnly Property Prod_acs as String
			Get
				Return "Prod_acs" 
			End Get 
		End Property

		Public ReadOnly Property Contrato_acs as String
			Get
				Return "Contrato_acs" 
			End Get 
		End Property

		Public ReadOnly Property Data_acs as String
			Get
				Return "Data_acs" 
			End Get 
		End Property

		Public ReadOnly Property Qtde_acs as String
			Get
				Return "Qtde_acs" 
			End Get 
		End Property

		Public ReadOnly Property Quem_acs as String
			Get
				Return "Quem_acs" 
			End Get 
		End Property

		Public ReadOnly Property Num_acs as String
			Get
				Return "Num_acs" 
			End Get 
		End Property

		Public ReadOnly Property Anexos_acs as String
			Get
				Return "Anexos_acs" 
			End Get 
		End Property

		Public ReadOnly Property ContratoServ_acs as String
			Get
				Return "ContratoServ_acs" 
			End Get 
		End Property

		Public ReadOnly Property CodAcExeCont_acs as String
			Get
				Return "CodAcExeCont_acs" 
			End Get 
		End Property

		Public ReadOnly Property NumLotProd_acs as String
			Get
				Return "NumLotProd_acs" 
			End Get 
		End Property

		Public ReadOnly Property NumPer_acs as String
			Get
				Return "NumPer_acs" 
			End Get 
		End Property

		Public ReadOnly Property Retrabalho_acs as String
			Get
				Return "Retrabalho_acs" 
			End Get 
		End Property

		Public ReadOnly Property CodExternoInteg_acs as String
			Get
				Return "CodExternoInteg_acs" 
			End Get 
		End Property

	End Class

	''' <summary>
	''' Creates the COM name object once and returns that same instance on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As AcServicoColumnNames
		If ar Is Nothing Then
			ar = new AcServicoColumnNames()
		End If
		return ar
	End Function
	Private ar As AcServicoColumnNames

	''' <summary>
	''' One Field slot per column. Each typed property hands its slot, together with the column
	''' name, to GetField.
	''' </summary>
	Private class MyFields
		Public Property Empresa_acs As Field
		Public Property Obra_acs As Field
		Public Property Item_acs As Field
		Public Property Mes_acs As Field
		Public Property Serv_acs As Field
		Public Property Prod_acs As Field
		Public Property Contrato_acs As Field
		Public Property Data_acs As Field
		Public Property Qtde_acs As Field
		Public Property Quem_acs As Field
		Public Property Num_acs As Field
		Public Property Anexos_acs As Field
		Public Property ContratoServ_acs As Field
		Public Property CodAcExeCont_acs As Field
		Public Property NumLotProd_acs As Field
		Public Property NumPer_acs As Field
		Public Property Retrabalho_acs As Field
		Public Property CodExternoInteg_acs As Field

	End Class
	Private fields As New MyFields()

	''' <summary>
	''' Typed properties read and write the current row through GetField and the base's typed
	''' helpers. Their types follow the Parameters class: Int16 for SmallInt, String for VarChar,
	''' Date for DateTime, Int32 for Int, Byte for TinyInt and Boolean for Bit.
	''' </summary>
	Public Overridable Property Empresa_acs() As Int16
		Get
			return GetShort(GetField(fields.Empresa_acs,"Empresa_acs"))
		End Get
		Set(ByVal Value As Int16)
			SetShort(GetField(fields.Empresa_acs,"Empresa_acs"),Value)
		End Set
	End Property

	Public Overridable Property Obra_acs() As String
		Get
			return GetString(GetField(fields.Obra_acs,"Obra_acs"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.Obra_acs,"Obra_acs"),Value)
		End Set
	End Property

	Public Overridable Property Item_acs() As String
		Get
			return GetString(GetField(fields.Item_acs,"Item_acs"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.Item_acs,"Item_acs"),Value)
		End Set
	End Property

	Public Overridable Property Mes_acs() As Date
		Get
			return GetDateTime(GetField(fields.Mes_acs,"Mes_acs"))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(GetField(fields.Mes_acs,"Mes_acs"),Value)
		End Set
	End Property

	Public Overridable Property Serv_acs() As String
		Get
			return GetString(GetField(fields.Serv_acs,"Serv_acs"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.Serv_acs,"Serv_acs"),Value)
		End Set
	End Property

	Public Overridable Property Prod_acs() As Int32
		Get
			return GetInteger(GetField(fields.Prod_acs,"Prod_acs"))
		End Get
		Set(ByVal Value As Int32)
			SetInteger(GetField(fields.Prod_acs,"Prod_acs"),Value)
		End Set
	End Property

	Public Overridable Property Contrato_acs() As Int32
		Get
			return GetInteger(GetField(fields.Contrato_acs,"Contrato_acs"))
		End Get
		Set(ByVal Value As Int32)
			SetInteger(GetField(fields.Contrato_acs,"Contrato_acs"),Value)
		End Set
	End Property

	Public Overridable Property Data_acs() As Date
		Get
			return GetDateTime(GetField(fields.Data_acs,"Data_acs"))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(GetField(fields.Data_acs,"Data_acs"),Value)
		End Set
	End Property

	''' <summary>
	''' Double, matching the adDouble parameter given 18 and 6.
	''' </summary>
	Public Overridable Property Qtde_acs() As Double
		Get
			return GetDouble(GetField(fields.Qtde_acs,"Qtde_acs"))
		End Get
		Set(ByVal Value As Double)
			SetDouble(GetField(fields.Qtde_acs,"Qtde_acs"),Value)
		End Set
	End Property

	Public Overridable Property Quem_acs() As String
		Get
			return GetString(GetField(fields.Quem_acs,"Quem_acs"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.Quem_acs,"Quem_acs"),Value)
		End Set
	End Property

	Public Overridable Property Num_acs() As Int32
		Get
			return GetInteger(GetField(fields.Num_acs,"Num_acs"))
		End Get
		Set(ByVal Value As Int32)
			SetInteger(GetField(fields.Num_acs,"Num_acs"),Value)
		End Set
	End Property

	Public Overridable Property Anexos_acs() As Byte
		Get
			return GetByte(GetField(fields.Anexos_acs,"Anexos_acs"))
		End Get
		Set(ByVal Value As Byte)
			SetByte(GetField(fields.Anexos_acs,"Anexos_acs"),Value)
		End Set
	End Property

	Public Overridable Property ContratoServ_acs() As Int32
		Get
			return GetInteger(GetField(fields.ContratoServ_acs,"ContratoServ_acs"))
		End Get
		Set(ByVal Value As Int32)
			SetInteger(GetField(fields.ContratoServ_acs,"ContratoServ_acs"),Value)
		End Set
	End Property

	Public Overridable Property CodAcExeCont_acs() As Int32
		Get
			return GetInteger(GetField(fields.CodAcExeCont_acs,"CodAcExeCont_acs"))
		End Get
		Set(ByVal Value As Int32)
			SetInteger(GetField(fields.CodAcExeCont_acs,"CodAcExeCont_acs"),Value)
		End Set
	End Property

	Public Overridable Property NumLotProd_acs() As Int32
		Get
			return GetInteger(GetField(fields.NumLotProd_acs,"NumLotProd_acs"))
		End Get
		Set(ByVal Value As Int32)
			SetInteger(GetField(fields.NumLotProd_acs,"NumLotProd_acs"),Value)
		End Set
	End Property

	Public Overridable Property NumPer_acs() As Int32
		Get
			return GetInteger(GetField(fields.NumPer_acs,"NumPer_acs"))
		End Get
		Set(ByVal Value As Int32)
			SetInteger(GetField(fields.NumPer_acs,"NumPer_acs"),Value)
		End Set
	End Property

	''' <summary>
	''' A Boolean property cannot express NULL. Use s_Retrabalho_acs or SetColumnNull to leave the
	''' Bit column empty.
	''' </summary>
	Public Overridable Property Retrabalho_acs() As Boolean
		Get
			return GetBoolean(GetField(fields.Retrabalho_acs,"Retrabalho_acs"))
		End Get
		Set(ByVal Value As Boolean)
			SetBoolean(GetField(fields.Retrabalho_acs,"Retrabalho_acs"),Value)
		End Set
	End Property

	Public Overridable Property CodExternoInteg_acs() As String
		Get
			return GetString(GetField(fields.CodExternoInteg_acs,"CodExternoInteg_acs"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.CodExternoInteg_acs,"CodExternoInteg_acs"),Value)
		End Set
	End Property

	''' <summary>
	''' The string views treat empty text and NULL as the same thing in both directions. A NULL
	''' column reads as String.Empty, and assigning String.Empty sets the column NULL. Any other
	''' text is converted by SetShortAsString and assigned through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_acs() As String
		Get
			If IsColumnNull(ColumnNames.Empresa_acs) Then
				Return String.Empty
			Else
				Return  GetShortAsString(GetField(fields.Empresa_acs, ColumnNames.Empresa_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			' Under VB string comparison Nothing equals String.Empty, so assigning Nothing also
			' sets the column NULL.
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Empresa_acs)
			Else
				Me.Empresa_acs = SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns this means an empty string cannot be stored through s_Obra_acs, because it
	''' becomes NULL instead.
	''' </summary>
	Public Overridable Property s_Obra_acs() As String
		Get
			If IsColumnNull(ColumnNames.Obra_acs) Then
				Return String.Empty
			Else
				Return  GetStringAsString(GetField(fields.Obra_acs, ColumnNames.Obra_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Obra_acs)
			Else
				Me.Obra_acs = SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_acs() As String
		Get
			If IsColumnNull(ColumnNames.Item_acs) Then
				Return String.Empty
			Else
				Return  GetStringAsString(GetField(fields.Item_acs, ColumnNames.Item_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Item_acs)
			Else
				Me.Item_acs = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty date text is converted by SetDateTimeAsString. An empty string gives NULL rather
	''' than any date value.
	''' </summary>
	Public Overridable Property s_Mes_acs() As String
		Get
			If IsColumnNull(ColumnNames.Mes_acs) Then
				Return String.Empty
			Else
				Return  GetDateTimeAsString(GetField(fields.Mes_acs, ColumnNames.Mes_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Mes_acs)
			Else
				Me.Mes_acs = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Serv_acs() As String
		Get
			If IsColumnNull(ColumnNames.Serv_acs) Then
				Return String.Empty
			Else
				Return  GetStringAsString(GetField(fields.Serv_acs, ColumnNames.Serv_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Serv_acs)
			Else
				Me.Serv_acs = SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Prod_acs() As String
		Get
			If IsColumnNull(ColumnNames.Prod_acs) Then
				Return String.Empty
			Else
				Return  GetIntegerAsString(GetField(fields.Prod_acs, ColumnNames.Prod_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Prod_acs)
			Else
				Me.Prod_acs = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_acs() As String
		Get
			If IsColumnNull(ColumnNames.Contrato_acs) Then
				Return String.Empty
			Else
				Return  GetIntegerAsString(GetField(fields.Contrato_acs, ColumnNames.Contrato_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Contrato_acs)
			Else
				Me.Contrato_acs = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Data_acs() As String
		Get
			If IsColumnNull(ColumnNames.Data_acs) Then
				Return String.Empty
			Else
				Return  GetDateTimeAsString(GetField(fields.Data_acs, ColumnNames.Data_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Data_acs)
			Else
				Me.Data_acs = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text goes through SetDoubleAsString before reaching the Double property, and a
	''' NULL column reads back as String.Empty.
	''' </summary>
	Public Overridable Property s_Qtde_acs() As String
		Get
			If IsColumnNull(ColumnNames.Qtde_acs) Then
				Return String.Empty
			Else
				Return  GetDoubleAsString(GetField(fields.Qtde_acs, ColumnNames.Qtde_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Qtde_acs)
			Else
				Me.Qtde_acs = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Quem_acs() As String
		Get
			If IsColumnNull(ColumnNames.Quem_acs) Then
				Return String.Empty
			Else
				Return  GetStringAsString(GetField(fields.Quem_acs, ColumnNames.Quem_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Quem_acs)
			Else
				Me.Quem_acs = SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_acs() As String
		Get
			If IsColumnNull(ColumnNames.Num_acs) Then
				Return String.Empty
			Else
				Return  GetIntegerAsString(GetField(fields.Num_acs, ColumnNames.Num_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Num_acs)
			Else
				Me.Num_acs = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_acs() As String
		Get
			If IsColumnNull(ColumnNames.Anexos_acs) Then
				Return String.Empty
			Else
				Return  GetByteAsString(GetField(fields.Anexos_acs, ColumnNames.Anexos_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Anexos_acs)
			Else
				Me.Anexos_acs = SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContratoServ_acs() As String
		Get
			If IsColumnNull(ColumnNames.ContratoServ_acs) Then
				Return String.Empty
			Else
				Return  GetIntegerAsString(GetField(fields.ContratoServ_acs, ColumnNames.ContratoServ_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.ContratoServ_acs)
			Else
				Me.ContratoServ_acs = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodAcExeCont_acs() As String
		Get
			If IsColumnNull(ColumnNames.CodAcExeCont_acs) Then
				Return String.Empty
			Else
				Return  GetIntegerAsString(GetField(fields.CodAcExeCont_acs, ColumnNames.CodAcExeCont_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.CodAcExeCont_acs)
			Else
				Me.CodAcExeCont_acs = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumLotProd_acs() As String
		Get
			If IsColumnNull(ColumnNames.NumLotProd_acs) Then
				Return String.Empty
			Else
				Return  GetIntegerAsString(GetField(fields.NumLotProd_acs, ColumnNames.NumLotProd_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.NumLotProd_acs)
			Else
				Me.NumLotProd_acs = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPer_acs() As String
		Get
			If IsColumnNull(ColumnNames.NumPer_acs) Then
				Return String.Empty
			Else
				Return  GetIntegerAsString(GetField(fields.NumPer_acs, ColumnNames.NumPer_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.NumPer_acs)
			Else
				Me.NumPer_acs = SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Bit column is shown as text through GetBooleanAsString. Empty text makes it NULL, which
	''' the Boolean Retrabalho_acs property alone cannot do.
	''' </summary>
	Public Overridable Property s_Retrabalho_acs() As String
		Get
			If IsColumnNull(ColumnNames.Retrabalho_acs) Then
				Return String.Empty
			Else
				Return  GetBooleanAsString(GetField(fields.Retrabalho_acs, ColumnNames.Retrabalho_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Retrabalho_acs)
			Else
				Me.Retrabalho_acs = SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The declared VarChar size for this column is 20. The string setter passes text on to
	''' CodExternoInteg_acs with no length check of its own.
	''' </summary>
	Public Overridable Property s_CodExternoInteg_acs() As String
		Get
			If IsColumnNull(ColumnNames.CodExternoInteg_acs) Then
				Return String.Empty
			Else
				Return  GetStringAsString(GetField(fields.CodExternoInteg_acs, ColumnNames.CodExternoInteg_acs))
			End If
			
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(ColumnNames.CodExternoInteg_acs)
			Else
				Me.CodExternoInteg_acs = SetStringAsString(Value)
			End If
		End Set
	End Property


End Class
