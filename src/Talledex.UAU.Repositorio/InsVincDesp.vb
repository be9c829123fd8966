' Maps the InsVincDesp table to an ADO recordset entity. Typed and string properties read and
' write the current row, LoadAll and LoadByPrimaryKey fill the recordset, and the Get*Command
' overrides give the base class its INSERT, UPDATE and DELETE commands. Filters, aggregates and
' joins are built through nested clause objects that register parameters with the entity's shared
' Query as soon as a column property is read. The Parameters factory and the column order in
' CreateParameters fix the names, types and placeholder order of the emitted SQL. The Info-based
' methods validate a transfer object before handing it to the base class or copying it into loaded
' rows.
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' The class is MustInherit, so it is used through a subclass, and the constructor fixes
''' QuerySource to "InsVincDesp". Eight of the ten columns form the composite key returned by
''' GetPrimaryKeyFields. Custo_Ivd and Desembolso_Ivd are the two columns outside that key, which is
''' why they appear in the insert and update parameters but never in key lookups or deletes.
''' </summary>
Public MustInherit Class _InsVincDesp
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters over this entity's columns. Each column property registers a
	''' condition on its first read and afterwards returns the cached object, so reading
	''' Where.Obra_Ivd twice still adds only one condition. A second condition on the same column
	''' needs TearOff. WhereClauseReset empties both the cache and the query's registered
	''' conditions.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's class"

		''' <summary>
		''' Uncached counterpart of WhereClause. Every property read builds a new WhereParameter
		''' with the EQUAL operand and a fresh ADODB parameter, then registers it under the entity's
		''' QuerySource. Two reads of CodIns_Ivd therefore add two separate conditions on that
		''' column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' The clause is kept only to reach its private _entity, which this class can see
			''' because it is nested inside WhereClause.
			''' </summary>
			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_Ivd() As WhereParameter
				Get
					' ColumnNames supplies the SQL column and Parameters supplies the type and
					' size, so the condition is typed the same way as the insert, update and
					' delete commands.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Ivd, Parameters.Empresa_Ivd, WhereParameter.Operand.EQUAL)
					' Registration happens inside the getter, so reading the property is enough to
					' add the condition; there is no separate add step.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Ivd() As WhereParameter
				Get
					' The condition carries the VarChar parameter of size 5, the same one the
					' insert and update commands use for this column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Ivd, Parameters.Obra_Ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_Ivd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_Ivd, Parameters.CodIns_Ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdVinc_Ivd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdVinc_Ivd, Parameters.ProdVinc_Ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoVinc_Ivd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoVinc_Ivd, Parameters.ContratoVinc_Ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVinc_Ivd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVinc_Ivd, Parameters.ObraVinc_Ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Custo_Ivd() As WhereParameter
				Get
					' Custo_Ivd is outside the composite key but can still be filtered here like
					' any other column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Custo_Ivd, Parameters.Custo_Ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desembolso_Ivd() As WhereParameter
				Get
					' Desembolso_Ivd, the other non-key column, gets a fresh TinyInt parameter on
					' each read, the same as the key columns do.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desembolso_Ivd, Parameters.Desembolso_Ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaVinc_Ivd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaVinc_Ivd, Parameters.EmpresaVinc_Ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemVinc_ivd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemVinc_ivd, Parameters.ItemVinc_ivd, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference set once in the constructor and never replaced, so a tear-off always
			''' writes to the same entity's Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Takes the tear-off's parameter on first read and keeps it in _Empresa_Ivd_W until
		''' WhereClauseReset. Later reads return that same object, so repeated reads add nothing
		''' more to the query.
		''' </summary>
		Public ReadOnly Property Empresa_Ivd() As WhereParameter 
			Get
				If _Empresa_Ivd_W Is Nothing Then
					_Empresa_Ivd_W = TearOff.Empresa_Ivd
				End If
				Return _Empresa_Ivd_W
			End Get
		End Property

		Public ReadOnly Property Obra_Ivd() As WhereParameter 
			Get
				If _Obra_Ivd_W Is Nothing Then
					_Obra_Ivd_W = TearOff.Obra_Ivd
				End If
				Return _Obra_Ivd_W
			End Get
		End Property

		Public ReadOnly Property CodIns_Ivd() As WhereParameter 
			Get
				If _CodIns_Ivd_W Is Nothing Then
					_CodIns_Ivd_W = TearOff.CodIns_Ivd
				End If
				Return _CodIns_Ivd_W
			End Get
		End Property

		Public ReadOnly Property ProdVinc_Ivd() As WhereParameter 
			Get
				If _ProdVinc_Ivd_W Is Nothing Then
					_ProdVinc_Ivd_W = TearOff.ProdVinc_Ivd
				End If
				Return _ProdVinc_Ivd_W
			End Get
		End Property

		Public ReadOnly Property ContratoVinc_Ivd() As WhereParameter 
			Get
				If _ContratoVinc_Ivd_W Is Nothing Then
					_ContratoVinc_Ivd_W = TearOff.ContratoVinc_Ivd
				End If
				Return _ContratoVinc_Ivd_W
			End Get
		End Property

		Public ReadOnly Property ObraVinc_Ivd() As WhereParameter 
			Get
				If _ObraVinc_Ivd_W Is Nothing Then
					_ObraVinc_Ivd_W = TearOff.ObraVinc_Ivd
				End If
				Return _ObraVinc_Ivd_W
			End Get
		End Property

		''' <summary>
		''' Uses the same cached pattern as the key columns: the non-key Custo_Ivd filter is
		''' registered once per reset cycle, however often it is read.
		''' </summary>
		Public ReadOnly Property Custo_Ivd() As WhereParameter 
			Get
				If _Custo_Ivd_W Is Nothing Then
					_Custo_Ivd_W = TearOff.Custo_Ivd
				End If
				Return _Custo_Ivd_W
			End Get
		End Property

		Public ReadOnly Property Desembolso_Ivd() As WhereParameter 
			Get
				If _Desembolso_Ivd_W Is Nothing Then
					_Desembolso_Ivd_W = TearOff.Desembolso_Ivd
				End If
				Return _Desembolso_Ivd_W
			End Get
		End Property

		Public ReadOnly Property EmpresaVinc_Ivd() As WhereParameter 
			Get
				If _EmpresaVinc_Ivd_W Is Nothing Then
					_EmpresaVinc_Ivd_W = TearOff.EmpresaVinc_Ivd
				End If
				Return _EmpresaVinc_Ivd_W
			End Get
		End Property

		Public ReadOnly Property ItemVinc_ivd() As WhereParameter 
			Get
				If _ItemVinc_ivd_W Is Nothing Then
					_ItemVinc_ivd_W = TearOff.ItemVinc_ivd
				End If
				Return _ItemVinc_ivd_W
			End Get
		End Property

		''' <summary>
		''' One slot per column. Nothing means this clause has not registered a condition for that
		''' column since construction or the last WhereClauseReset.
		''' </summary>
		Private _Empresa_Ivd_W As WhereParameter = Nothing
		Private _Obra_Ivd_W As WhereParameter = Nothing
		Private _CodIns_Ivd_W As WhereParameter = Nothing
		Private _ProdVinc_Ivd_W As WhereParameter = Nothing
		Private _ContratoVinc_Ivd_W As WhereParameter = Nothing
		Private _ObraVinc_Ivd_W As WhereParameter = Nothing
		Private _Custo_Ivd_W As WhereParameter = Nothing
		Private _Desembolso_Ivd_W As WhereParameter = Nothing
		Private _EmpresaVinc_Ivd_W As WhereParameter = Nothing
		Private _ItemVinc_ivd_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the slots and flushes the query's where parameters in one step. Clearing only the
		''' slots would leave the old conditions in the query, so the next read would add a
		''' duplicate. Flushing only the query would leave the properties returning objects the
		''' query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_Ivd_W = Nothing
		_Obra_Ivd_W = Nothing
		_CodIns_Ivd_W = Nothing
		_ProdVinc_Ivd_W = Nothing
		_ContratoVinc_Ivd_W = Nothing
		_ObraVinc_Ivd_W = Nothing
		_Custo_Ivd_W = Nothing
		_Desembolso_Ivd_W = Nothing
		_EmpresaVinc_Ivd_W = Nothing
		_ItemVinc_ivd_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query and QuerySource receive every parameter registered through this
		''' clause. The constructor sets it and nothing reassigns it.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
	Private _tearOff As TearOffWhereParameter
	''' <summary>
	''' Created once per clause on first use. One instance is enough because the tear-off keeps no
	''' per-column state, only the link back to this clause.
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
	''' Aggregate counterpart of WhereClause. Column properties register an AggregateParameter on
	''' first read and then return the cached one. TearOff registers a new one on every read.
	''' AggregateClauseReset clears both the cache and the query's aggregate list.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		

			Private _tearOff As TearOffAggregateParameter
			''' <summary>
			''' Created once per clause on first use, in the same way as WhereClause.TearOff.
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
			''' The entity whose Query collects the aggregate parameters. Unlike where registration,
			''' no QuerySource is passed along with them.
			''' </summary>
			Private _entity As BusinessEntity

		''' <summary>
		''' Each read builds a new AggregateParameter from the column name and a fresh ADODB
		''' parameter and adds it to the query, with no operand and no caching.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Ivd, Parameters.Empresa_Ivd)
					' The parameter is added to the query inside the getter, so each read of a
					' tear-off property contributes one more aggregate on this column.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Ivd, Parameters.Obra_Ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every tear-off property here, this pairs the column constant with a parameter
			''' of the matching type, here VarChar of size 10.
			''' </summary>
			Public ReadOnly Property CodIns_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_Ivd, Parameters.CodIns_Ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdVinc_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdVinc_Ivd, Parameters.ProdVinc_Ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoVinc_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoVinc_Ivd, Parameters.ContratoVinc_Ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVinc_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVinc_Ivd, Parameters.ObraVinc_Ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Custo_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Custo_Ivd, Parameters.Custo_Ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desembolso_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desembolso_Ivd, Parameters.Desembolso_Ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaVinc_Ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaVinc_Ivd, Parameters.EmpresaVinc_Ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemVinc_ivd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemVinc_ivd, Parameters.ItemVinc_ivd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used only to reach the clause's _entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Cached on first read until AggregateClauseReset, so repeated reads of
		''' Aggregate.Empresa_Ivd add a single aggregate on the column.
		''' </summary>
		Public ReadOnly Property Empresa_Ivd() As AggregateParameter 
			Get
				If _Empresa_Ivd_W Is Nothing Then
					_Empresa_Ivd_W = TearOff.Empresa_Ivd
				End If
				Return _Empresa_Ivd_W
			End Get
		End Property

		Public ReadOnly Property Obra_Ivd() As AggregateParameter 
			Get
				If _Obra_Ivd_W Is Nothing Then
					_Obra_Ivd_W = TearOff.Obra_Ivd
				End If
				Return _Obra_Ivd_W
			End Get
		End Property

		Public ReadOnly Property CodIns_Ivd() As AggregateParameter 
			Get
				If _CodIns_Ivd_W Is Nothing Then
					_CodIns_Ivd_W = TearOff.CodIns_Ivd
				End If
				Return _CodIns_Ivd_W
			End Get
		End Property

		Public ReadOnly Property ProdVinc_Ivd() As AggregateParameter 
			Get
				If _ProdVinc_Ivd_W Is Nothing Then
					_ProdVinc_Ivd_W = TearOff.ProdVinc_Ivd
				End If
				Return _ProdVinc_Ivd_W
			End Get
		End Property

		Public ReadOnly Property ContratoVinc_Ivd() As AggregateParameter 
			Get
				If _ContratoVinc_Ivd_W Is Nothing Then
					_ContratoVinc_Ivd_W = TearOff.ContratoVinc_Ivd
				End If
				Return _ContratoVinc_Ivd_W
			End Get
		End Property

		Public ReadOnly Property ObraVinc_Ivd() As AggregateParameter 
			Get
				If _ObraVinc_Ivd_W Is Nothing Then
					_ObraVinc_Ivd_W = TearOff.ObraVinc_Ivd
				End If
				Return _ObraVinc_Ivd_W
			End Get
		End Property

		Public ReadOnly Property Custo_Ivd() As AggregateParameter 
			Get
				If _Custo_Ivd_W Is Nothing Then
					_Custo_Ivd_W = TearOff.Custo_Ivd
				End If
				Return _Custo_Ivd_W
			End Get
		End Property

		Public ReadOnly Property Desembolso_Ivd() As AggregateParameter 
			Get
				If _Desembolso_Ivd_W Is Nothing Then
					_Desembolso_Ivd_W = TearOff.Desembolso_Ivd
				End If
				Return _Desembolso_Ivd_W
			End Get
		End Property

		Public ReadOnly Property EmpresaVinc_Ivd() As AggregateParameter 
			Get
				If _EmpresaVinc_Ivd_W Is Nothing Then
					_EmpresaVinc_Ivd_W = TearOff.EmpresaVinc_Ivd
				End If
				Return _EmpresaVinc_Ivd_W
			End Get
		End Property

		Public ReadOnly Property ItemVinc_ivd() As AggregateParameter 
			Get
				If _ItemVinc_ivd_W Is Nothing Then
					_ItemVinc_ivd_W = TearOff.ItemVinc_ivd
				End If
				Return _ItemVinc_ivd_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache slots, all Nothing until the first read and again after
		''' AggregateClauseReset.
		''' </summary>
		Private _Empresa_Ivd_W As AggregateParameter = Nothing
		Private _Obra_Ivd_W As AggregateParameter = Nothing
		Private _CodIns_Ivd_W As AggregateParameter = Nothing
		Private _ProdVinc_Ivd_W As AggregateParameter = Nothing
		Private _ContratoVinc_Ivd_W As AggregateParameter = Nothing
		Private _ObraVinc_Ivd_W As AggregateParameter = Nothing
		Private _Custo_Ivd_W As AggregateParameter = Nothing
		Private _Desembolso_Ivd_W As AggregateParameter = Nothing
		Private _EmpresaVinc_Ivd_W As AggregateParameter = Nothing
		Private _ItemVinc_ivd_W As AggregateParameter = Nothing

	''' <summary>
	''' Resets the cache and flushes the query's aggregate parameters in one step, for the same
	''' reason as WhereClauseReset: doing only one half leaves the cache and the query disagreeing
	''' about which aggregates are registered.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Empresa_Ivd_W = Nothing
	_Obra_Ivd_W = Nothing
	_CodIns_Ivd_W = Nothing
	_ProdVinc_Ivd_W = Nothing
	_ContratoVinc_Ivd_W = Nothing
	_ObraVinc_Ivd_W = Nothing
	_Custo_Ivd_W = Nothing
	_Desembolso_Ivd_W = Nothing
	_EmpresaVinc_Ivd_W = Nothing
	_ItemVinc_ivd_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	End Class	

#End Region	

       ''' <summary>
       ''' One set of Field slots per entity. Every typed property passes its slot and the column
       ''' name to the base GetField.
       ''' </summary>
       Private fields As New MyFields()
       ''' <summary>
       ''' These three fields start as Nothing and are built on first use by Where, Aggregate and
       ''' Joins, so an entity that never filters, aggregates or joins creates none of them.
       ''' </summary>
       Private _whereClause As WhereClause = Nothing
       Private _aggregateClause As AggregateClause = Nothing
       Private _joins As JoinsProxy = Nothing


#Region "Infrastructure"
       ''' <summary>
       ''' QuerySource is the table name in every SQL string built here and the source name passed
       ''' with each where registration, so it must be set before any of those run.
       ''' </summary>
       Public Sub New()		
           MyBase.QuerySource = "InsVincDesp"
       End Sub

       ''' <summary>
       ''' Only forwards to the base. The Info overload of AddNew calls MyBase.AddNew directly, so
       ''' anything added to this override would not run on that path.
       ''' </summary>
       Public Overrides Sub AddNew()
           MyBase.AddNew()
       End Sub

	''' <summary>
	''' Loads the whole table with no filter. parameters stays Nothing because the text has no
	''' placeholders, and the result is whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean 

		Dim parameters As ListDictionary = Nothing

           Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

       ''' <summary>
       ''' Loads the row, if any, that matches all eight key values. Arguments arrive in the order
       ''' of GetPrimaryKeyFields, but the dictionary below is filled in table column order, the
       ''' same order GetDeleteCommand uses when it appends its key parameters.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(CodIns_Ivd As String, ContratoVinc_Ivd As Integer, EmpresaVinc_Ivd As Short, Empresa_Ivd As Short, ItemVinc_ivd As String, ObraVinc_Ivd As String, Obra_Ivd As String, ProdVinc_Ivd As Integer) As Boolean

           ' ListDictionary keeps insertion order, so the parameter declarations generated from it
           ' follow the order of the Add calls.
           Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' Each key is a new ADODB parameter from the Parameters factory, and each value is the
		' caller's argument for that column.
		parameters.Add(_InsVincDesp.Parameters.Empresa_Ivd, Empresa_Ivd)
		parameters.Add(_InsVincDesp.Parameters.Obra_Ivd, Obra_Ivd)
		parameters.Add(_InsVincDesp.Parameters.CodIns_Ivd, CodIns_Ivd)
		parameters.Add(_InsVincDesp.Parameters.ProdVinc_Ivd, ProdVinc_Ivd)
		parameters.Add(_InsVincDesp.Parameters.ContratoVinc_Ivd, ContratoVinc_Ivd)
		parameters.Add(_InsVincDesp.Parameters.ObraVinc_Ivd, ObraVinc_Ivd)
		parameters.Add(_InsVincDesp.Parameters.EmpresaVinc_Ivd, EmpresaVinc_Ivd)
		parameters.Add(_InsVincDesp.Parameters.ItemVinc_ivd, ItemVinc_ivd)

		' The parameter declaration text produced from the dictionary goes at the front of the
		' command, ahead of the SELECT.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' wherePrimaryKey still holds "" when this line runs, so the text ends in "WHERE " here.
		' The predicate comes from the append in the LoadFromSql call.
		sql &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' The base class supplies the key predicate text, which only the next line appends.
		wherePrimaryKey = MyBase.GetWherePrimaryKey

	    Return Me.LoadFromSql(sql & wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

       ''' <summary>
       ''' A Static local in an instance function gives each entity its own InsVincDespColumnNames,
       ''' created on the first call and returned again on later calls.
       ''' </summary>
       Public Function ColumnNamesCOM() As InsVincDespColumnNames
           Static objColumnNames As InsVincDespColumnNames
           If objColumnNames Is Nothing Then
               objColumnNames = New InsVincDespColumnNames()
           End If
           Return objColumnNames
       End Function

#End Region		

#Region "Parameters"
	''' <summary>
	''' Factory for the ADODB parameters of every column. Each read builds a new object, so no two
	''' commands share a parameter. Names are the column name with an @ prefix, and GetInsertCommand
	''' and AddJoinCondition strip the @ to get the column back, so renaming a parameter here
	''' changes the SQL they emit.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
	
		Public Shared ReadOnly Property Empresa_Ivd() As UAUADODB.Parameter
			Get
				' SmallInt for the Int16 property. Numeric parameters pass size 0, while VarChar
				' parameters pass their length.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Ivd", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_Ivd() As UAUADODB.Parameter
			Get
				' VarChar of size 5. ObraVinc_Ivd uses the same size.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Ivd", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodIns_Ivd() As UAUADODB.Parameter
			Get
				' VarChar of size 10.
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_Ivd", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property ProdVinc_Ivd() As UAUADODB.Parameter
			Get
				' Int for the Int32 property. ContratoVinc_Ivd has the same type.
				Return UAUADODBUtil.CriaADODBAParameter("@ProdVinc_Ivd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ContratoVinc_Ivd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContratoVinc_Ivd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObraVinc_Ivd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVinc_Ivd", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Custo_Ivd() As UAUADODB.Parameter
			Get
				' TinyInt for the Byte property, so values range from 0 to 255. Desembolso_Ivd
				' uses the same type.
				Return UAUADODBUtil.CriaADODBAParameter("@Custo_Ivd", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Desembolso_Ivd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desembolso_Ivd", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property EmpresaVinc_Ivd() As UAUADODB.Parameter
			Get
				' SmallInt again, matching the Int16 type of the EmpresaVinc_Ivd property and of
				' the Empresa_Ivd column.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaVinc_Ivd", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ItemVinc_ivd() As UAUADODB.Parameter
			Get
				' VarChar of size 50, the largest of the string parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@ItemVinc_ivd", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		
	End Class
#End Region	

#Region "ColumnNames"
       ''' <summary>
       ''' Column names as compile-time constants, each spelled exactly as its column. The where and
       ''' aggregate parameters use them as their SQL target. ItemVinc_ivd keeps its lowercase
       ''' suffix everywhere it appears.
       ''' </summary>
       <ComVisible(False)> _
	Public Class ColumnNames

	    Public Const Empresa_Ivd = "Empresa_Ivd"
           Public Const Obra_Ivd = "Obra_Ivd"
           Public Const CodIns_Ivd = "CodIns_Ivd"
           Public Const ProdVinc_Ivd = "ProdVinc_Ivd"
           Public Const ContratoVinc_Ivd = "ContratoVinc_Ivd"
           Public Const ObraVinc_Ivd = "ObraVinc_Ivd"
           Public Const Custo_Ivd = "Custo_Ivd"
           Public Const Desembolso_Ivd = "Desembolso_Ivd"
           Public Const EmpresaVinc_Ivd = "EmpresaVinc_Ivd"
           Public Const ItemVinc_ivd = "ItemVinc_ivd"

       End Class
	
       ''' <summary>
       ''' COM-exposed mirror of ColumnNames. ColumnNames is ComVisible(False) and holds only
       ''' constants, so COM clients read the same strings through these instance properties;
       ''' ColumnNamesCOM hands out an instance.
       ''' </summary>
       <ComClass()> _
	Public Class InsVincDespColumnNames

	    Public  Readonly Property Empresa_Ivd() As String
               Get
                   Return ColumnNames.Empresa_Ivd
               End Get
           End Property

           Public  Readonly Property Obra_Ivd() As String
               Get
                   Return ColumnNames.Obra_Ivd
               End Get
           End Property

           Public  Readonly Property CodIns_Ivd() As String
               Get
                   Return ColumnNames.CodIns_Ivd
               End Get
           End Property

           Public  Readonly Property ProdVinc_Ivd() As String
               Get
                   Return ColumnNames.ProdVinc_Ivd
               End Get
           End Property

           Public  Readonly Property ContratoVinc_Ivd() As String
               Get
                   Return ColumnNames.ContratoVinc_Ivd
               End Get
           End Property

           Public  Readonly Property ObraVinc_Ivd() As String
               Get
                   Return ColumnNames.ObraVinc_Ivd
               End Get
           End Property

           Public  Readonly Property Custo_Ivd() As String
               Get
                   Return ColumnNames.Custo_Ivd
               End Get
           End Property

           Public  Readonly Property Desembolso_Ivd() As String
               Get
                   Return ColumnNames.Desembolso_Ivd
               End Get
           End Property

           Public  Readonly Property EmpresaVinc_Ivd() As String
               Get
                   Return ColumnNames.EmpresaVinc_Ivd
               End Get
           End Property

           Public  Readonly Property ItemVinc_ivd() As String
               Get
                   Return ColumnNames.ItemVinc_ivd
               End Get
           End Property
       End Class
	

#End Region	

#Region "Properties" 
	''' <summary>
	''' Typed access to the current row. The base GetShort and SetShort work on the Field that
	''' GetField finds from the cached slot and the column name. Int16 matches the SmallInt
	''' parameter.
	''' </summary>
	Public Overridable Property [Empresa_Ivd] As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Ivd,"Empresa_Ivd"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Ivd,"Empresa_Ivd"), Value)
		End Set
	End Property

	''' <summary>
	''' String access through GetString and SetString. This property does no "" to NULL mapping
	''' itself; only the s_ properties do that.
	''' </summary>
	Public Overridable Property [Obra_Ivd] As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Ivd,"Obra_Ivd"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Ivd,"Obra_Ivd"), Value)
		End Set
	End Property

	Public Overridable Property [CodIns_Ivd] As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_Ivd,"CodIns_Ivd"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_Ivd,"CodIns_Ivd"), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 over the column whose parameter is Int.
	''' </summary>
	Public Overridable Property [ProdVinc_Ivd] As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ProdVinc_Ivd,"ProdVinc_Ivd"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.ProdVinc_Ivd,"ProdVinc_Ivd"), Value)
		End Set
	End Property

	Public Overridable Property [ContratoVinc_Ivd] As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ContratoVinc_Ivd,"ContratoVinc_Ivd"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.ContratoVinc_Ivd,"ContratoVinc_Ivd"), Value)
		End Set
	End Property

	Public Overridable Property [ObraVinc_Ivd] As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraVinc_Ivd,"ObraVinc_Ivd"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ObraVinc_Ivd,"ObraVinc_Ivd"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte over the TinyInt column. As a non-key column, Custo_Ivd is written only by insert and
	''' update, never used to locate a row.
	''' </summary>
	Public Overridable Property [Custo_Ivd] As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Custo_Ivd,"Custo_Ivd"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Custo_Ivd,"Custo_Ivd"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte as well. This is the second non-key column, which is left out of the delete parameters.
	''' </summary>
	Public Overridable Property [Desembolso_Ivd] As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Desembolso_Ivd,"Desembolso_Ivd"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Desembolso_Ivd,"Desembolso_Ivd"), Value)
		End Set
	End Property

	Public Overridable Property [EmpresaVinc_Ivd] As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaVinc_Ivd,"EmpresaVinc_Ivd"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaVinc_Ivd,"EmpresaVinc_Ivd"), Value)
		End Set
	End Property

	''' <summary>
	''' The widest string column, VarChar of size 50 in its parameter.
	''' </summary>
	Public Overridable Property [ItemVinc_ivd] As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ItemVinc_ivd,"ItemVinc_ivd"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ItemVinc_ivd,"ItemVinc_ivd"), Value)
		End Set
	End Property


#End Region  

#Region "String Properties" 
	''' <summary>
	''' String view of Empresa_Ivd. A NULL column reads as "", and assigning "" sets the column to
	''' NULL, so NULL and empty cannot be told apart through this property. Any other text is
	''' converted by SetShortAsString and stored through the typed Empresa_Ivd property.
	''' </summary>
	Public Overridable Property [s_Empresa_Ivd] As String
		Get
			If IsColumnNull("Empresa_Ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Ivd,"Empresa_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, = between strings treats Nothing as "", so assigning Nothing here
			' also sets the column to NULL.
			if String.Empty = Value then
				SetColumnNull("Empresa_Ivd")
			Else
				[Empresa_Ivd] = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this VarChar column, the "" rule means an empty code cannot be stored through
	''' s_Obra_Ivd: setting "" writes NULL, and reading it back returns "".
	''' </summary>
	Public Overridable Property [s_Obra_Ivd] As String
		Get
			If IsColumnNull("Obra_Ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Ivd,"Obra_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("Obra_Ivd")
			Else
				[Obra_Ivd] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_CodIns_Ivd] As String
		Get
			If IsColumnNull("CodIns_Ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_Ivd,"CodIns_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("CodIns_Ivd")
			Else
				[CodIns_Ivd] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ProdVinc_Ivd] As String
		Get
			If IsColumnNull("ProdVinc_Ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ProdVinc_Ivd,"ProdVinc_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("ProdVinc_Ivd")
			Else
				[ProdVinc_Ivd] = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ContratoVinc_Ivd] As String
		Get
			If IsColumnNull("ContratoVinc_Ivd") Then
				Return String.Empty
			Else
				' The NULL check runs before GetIntegerAsString, so a NULL ContratoVinc_Ivd never
				' reaches the integer conversion. Every s_ getter follows this pattern.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ContratoVinc_Ivd,"ContratoVinc_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("ContratoVinc_Ivd")
			Else
				[ContratoVinc_Ivd] = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ObraVinc_Ivd] As String
		Get
			If IsColumnNull("ObraVinc_Ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVinc_Ivd,"ObraVinc_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("ObraVinc_Ivd")
			Else
				[ObraVinc_Ivd] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Custo_Ivd] As String
		Get
			' Custo_Ivd is not a key column, so NULL is a reachable state here through s_Custo_Ivd
			' = "".
			If IsColumnNull("Custo_Ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Custo_Ivd,"Custo_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("Custo_Ivd")
			Else
				[Custo_Ivd] = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Desembolso_Ivd] As String
		Get
			If IsColumnNull("Desembolso_Ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Desembolso_Ivd,"Desembolso_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("Desembolso_Ivd")
			Else
				[Desembolso_Ivd] = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same string rules apply to the second company column, with conversion through the Short
	''' helpers as for s_Empresa_Ivd.
	''' </summary>
	Public Overridable Property [s_EmpresaVinc_Ivd] As String
		Get
			If IsColumnNull("EmpresaVinc_Ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaVinc_Ivd,"EmpresaVinc_Ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("EmpresaVinc_Ivd")
			Else
				[EmpresaVinc_Ivd] = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_ItemVinc_ivd] As String
		Get
			If IsColumnNull("ItemVinc_ivd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ItemVinc_ivd,"ItemVinc_ivd") )
			End If
		End Get
		Set(ByVal Value As String)
			if String.Empty = Value then
				SetColumnNull("ItemVinc_ivd")
			Else
				[ItemVinc_ivd] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region  


#Region "Where Clause"
   ''' <summary>
   ''' Created once per entity and kept, so cached conditions persist across reads of Where until
   ''' WhereClauseReset.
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
   ''' Same lifetime as Where: one AggregateClause per entity, which keeps its cache until
   ''' AggregateClauseReset.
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

   ''' <summary>
   ''' Builds a positional INSERT from the parameters that CreateParameters appends. With its ten
   ''' parameters, the text becomes INSERT INTO [InsVincDesp]
   ''' ([Empresa_Ivd],[Obra_Ivd],...,[ItemVinc_ivd]) VALUES (?,?,...,?) with ten markers, each ?
   ''' bound to the parameter at the same position.
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As UAUADODB.Command
       Dim cmd As UAUADODB.Command = New CommandClass()
       Dim fieldList As StringBuilder = New StringBuilder()
       Dim paramList As StringBuilder = New StringBuilder()

       cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
       Me.CreateParameters(cmd)

       ' Field names come from the parameter names with the @ removed, so the column list and the
       ' markers stay in the same order as cmd.Parameters.
       For Each p As UAUADODB.Parameter In cmd.Parameters
           fieldList.Append("[")
           fieldList.Append(p.Name.Replace("@", ""))
           fieldList.Append("],")

           paramList.Append("?,")
       Next

       ' ToString(0, Length - 1) drops the trailing comma. Both builders are non-empty because
       ' CreateParameters appends ten parameters on every call.
       cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldList.ToString(0, fieldList.Length - 1), paramList.ToString(0, paramList.Length - 1))

       Return cmd
   End Function

   ''' <summary>
   ''' Uses the same ten parameters, in the same order, as the insert command. The base GetSQLUpdate
   ''' builds the statement text from that collection.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
       Dim cmd As UAUADODB.Command = New CommandClass()

       ' Text mode matches the other commands here, since the statement is plain SQL rather than a
       ' stored procedure name.
       cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
       Me.CreateParameters(cmd)

       cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

       Return cmd
   End Function

   ''' <summary>
   ''' Deletes by the composite key alone. Only the eight key parameters are appended, so Custo_Ivd
   ''' and Desembolso_Ivd play no part in choosing which row is removed.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
       Dim whereSQL As StringBuilder = New StringBuilder()
       Dim cmd As UAUADODB.Command = New CommandClass()

       cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

       ' Key parameters are appended in table column order, the same order LoadByPrimaryKey uses
       ' for its dictionary.
       cmd.Parameters.Append(Parameters.Empresa_Ivd)
       cmd.Parameters.Append(Parameters.Obra_Ivd)
       cmd.Parameters.Append(Parameters.CodIns_Ivd)
       cmd.Parameters.Append(Parameters.ProdVinc_Ivd)
       cmd.Parameters.Append(Parameters.ContratoVinc_Ivd)
       cmd.Parameters.Append(Parameters.ObraVinc_Ivd)
       cmd.Parameters.Append(Parameters.EmpresaVinc_Ivd)
       cmd.Parameters.Append(Parameters.ItemVinc_ivd)
       ' The parameter declaration text generated from the command's own parameters starts the
       ' command text, and the DELETE is appended after it.
       cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

       ' The predicate text comes from the base GetWherePrimaryKey, the same call LoadByPrimaryKey
       ' uses.
       cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

       Return cmd
   End Function


   ''' <summary>
   ''' Appends all ten parameters in table column order for both insert and update. GetInsertCommand
   ''' derives its column list from this same collection, so its column list and its ? markers
   ''' always line up, whatever the order here.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
       cmd.Parameters.Append(Parameters.Empresa_Ivd)
       cmd.Parameters.Append(Parameters.Obra_Ivd)
       cmd.Parameters.Append(Parameters.CodIns_Ivd)
       cmd.Parameters.Append(Parameters.ProdVinc_Ivd)
       cmd.Parameters.Append(Parameters.ContratoVinc_Ivd)
       cmd.Parameters.Append(Parameters.ObraVinc_Ivd)
       cmd.Parameters.Append(Parameters.Custo_Ivd)
       cmd.Parameters.Append(Parameters.Desembolso_Ivd)
       cmd.Parameters.Append(Parameters.EmpresaVinc_Ivd)
       cmd.Parameters.Append(Parameters.ItemVinc_ivd)
   End Sub


#Region "Predeterminado"


   ''' <summary>
   ''' The eight key columns in ordinal order (EmpresaVinc_Ivd sorts before Empresa_Ivd because V
   ''' comes before _). This is also the argument order of LoadByPrimaryKey and of the key overload
   ''' of Delete.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
       Return New String() {"CodIns_Ivd", "ContratoVinc_Ivd", "EmpresaVinc_Ivd", "Empresa_Ivd", "ItemVinc_ivd", "ObraVinc_Ivd", "Obra_Ivd", "ProdVinc_Ivd"}
   End Function


''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so cost
''' grows with Index. Index &lt;= 0 lands on the first row. Index &gt;= RowCount steps
''' RowCount - 1 times and ends on the last row. Example: Index 3 on 10 rows makes three
''' MoveNext calls and ends on the fourth row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
	Dim i As Integer

	If Index >= MyBase.RowCount Then
		MyBase.Rewind()
		' With RowCount 0, the range 0 To -2 is empty, so an empty recordset is only rewound and
		' no MoveNext runs.
		For i = 0 To MyBase.RowCount - 2
			MyBase.MoveNext()
		Next
		Exit Sub
	End If
	If Index <= 0 Then
		MyBase.Rewind()
		Exit Sub
	End If

	MyBase.Rewind()
	For i = 0 To Index - 1
		MyBase.MoveNext()
	Next

End Sub
   ''' <summary>
   ''' Created once per entity. SetJoins runs only when the proxy is first built, so the Query keeps
   ''' the same list that later reads of Joins return.
   ''' </summary>
   Public  ReadOnly Property Joins() As JoinsProxy
       Get
		If _joins Is Nothing Then

			_joins = New JoinsProxy()
			Me.Query.SetJoins(_joins)

		End If
                   
           Return _joins
       End Get
   End Property
#End Region
   ''' <summary>
   ''' The single validation entry used by AddNew, Insert and Alter. The catch rethrows with Throw,
   ''' which keeps the original stack trace.
   ''' </summary>
   Private Sub ValidaDados(ByVal objInsVincDespInfo As InsVincDespInfo)
       Try
           ValidaDadosNotNull(objInsVincDespInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Private Sub ValidaDELETE(ByVal CodIns_Ivd As String, ByVal ContratoVinc_Ivd As Integer, ByVal EmpresaVinc_Ivd As Short, ByVal Empresa_Ivd As Short, ByVal ItemVinc_ivd As String, ByVal ObraVinc_Ivd As String, ByVal Obra_Ivd As String, ByVal ProdVinc_Ivd As Integer)
   End Sub

   ''' <summary>
   ''' Collects the names of the four string fields that are Nothing and throws once for all of
   ''' them. Only Nothing counts, so "" passes. Example: with Obra_Ivd and ItemVinc_ivd missing,
   ''' campos becomes "Obra_Ivd,ItemVinc_ivd," with a trailing comma.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objInsVincDespInfo As InsVincDespInfo)
       Dim campos As String = ""

       Try

           If objInsVincDespInfo.Obra_Ivd Is Nothing Then
               campos &= "Obra_Ivd,"
           End If

           If objInsVincDespInfo.CodIns_Ivd Is Nothing Then
               campos &= "CodIns_Ivd,"
           End If

           If objInsVincDespInfo.ObraVinc_Ivd Is Nothing Then
               campos &= "ObraVinc_Ivd,"
           End If

           If objInsVincDespInfo.ItemVinc_ivd Is Nothing Then
               campos &= "ItemVinc_ivd,"
           End If

           ' Any missing field leads to ExceptionValoresInvalidos, with an empty first argument
           ' and the comma-terminated list as the second.
           If campos <> "" Then
               Throw New ExceptionValoresInvalidos("", campos)
           End If

       Catch ex As Exception
           Throw
       End Try
   End Sub


   ''' <summary>
   ''' Adds or overwrites a row in the loaded recordset without touching the database. With rows
   ''' loaded, it searches by key: a match becomes the current row and is overwritten, and a new row
   ''' is added only when the search ends at EOF. With no rows loaded, the search is skipped.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objInsVincDespInfo As InsVincDespInfo)

       Try
           ValidaDados(objInsVincDespInfo)

           ' The code relies on FindByPrimaryKey leaving DefaultView at EOF when the key is not
           ' loaded. Any other position is treated as a match, and that row is overwritten.
           If RowCount <> 0 Then
               FindByPrimaryKey(objInsVincDespInfo)
               If Me.DefaultView.EOF Then
                   MyBase.AddNew()
               End If
           Else
               MyBase.AddNew()
           End If

           ' All ten fields are copied, key fields included, so an existing row has its key
           ' rewritten with the same values.
           [Empresa_Ivd] = objInsVincDespInfo.Empresa_Ivd
           [Obra_Ivd] = objInsVincDespInfo.Obra_Ivd
           [CodIns_Ivd] = objInsVincDespInfo.CodIns_Ivd
           [ProdVinc_Ivd] = objInsVincDespInfo.ProdVinc_Ivd
           [ContratoVinc_Ivd] = objInsVincDespInfo.ContratoVinc_Ivd
           [ObraVinc_Ivd] = objInsVincDespInfo.ObraVinc_Ivd
           [Custo_Ivd] = objInsVincDespInfo.Custo_Ivd
           [Desembolso_Ivd] = objInsVincDespInfo.Desembolso_Ivd
           [EmpresaVinc_Ivd] = objInsVincDespInfo.EmpresaVinc_Ivd
           [ItemVinc_ivd] = objInsVincDespInfo.ItemVinc_ivd


       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Validation runs first, so an Info with a Nothing string field never reaches the base Insert.
   ''' </summary>
   Public Sub Insert(ByVal objInsVincDespInfo As InsVincDespInfo)

       Try
           ValidaDados(objInsVincDespInfo)

           MyBase.Insert(objInsVincDespInfo)

       Catch ex As Exception
           Throw
       End Try
   End Sub


   ''' <summary>
   ''' Runs the same validation as Insert before handing the Info to the base Alter.
   ''' </summary>
   Public Sub Alter(ByVal objInsVincDespInfo As InsVincDespInfo)

       Try

           ValidaDados(objInsVincDespInfo)

           MyBase.Alter(objInsVincDespInfo)

       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Builds an Info that holds only the eight key values and delegates to the Info overload.
   ''' Custo_Ivd and Desembolso_Ivd stay at their defaults, since the delete command binds only the
   ''' key.
   ''' </summary>
   Public Sub Delete(ByVal CodIns_Ivd As String, ByVal ContratoVinc_Ivd As Integer, ByVal EmpresaVinc_Ivd As Short, ByVal Empresa_Ivd As Short, ByVal ItemVinc_ivd As String, ByVal ObraVinc_Ivd As String, ByVal Obra_Ivd As String, ByVal ProdVinc_Ivd As Integer)

       Try
           ValidaDelete(CodIns_Ivd, ContratoVinc_Ivd, EmpresaVinc_Ivd, Empresa_Ivd, ItemVinc_ivd, ObraVinc_Ivd, Obra_Ivd, ProdVinc_Ivd)


           Dim objInsVincDespInfo As InsVincDespInfo = New InsVincDespInfo()

           objInsVincDespInfo.Empresa_Ivd = Empresa_Ivd
           objInsVincDespInfo.Obra_Ivd = Obra_Ivd
           objInsVincDespInfo.CodIns_Ivd = CodIns_Ivd
           objInsVincDespInfo.ProdVinc_Ivd = ProdVinc_Ivd
           objInsVincDespInfo.ContratoVinc_Ivd = ContratoVinc_Ivd
           objInsVincDespInfo.ObraVinc_Ivd = ObraVinc_Ivd
           objInsVincDespInfo.EmpresaVinc_Ivd = EmpresaVinc_Ivd
           objInsVincDespInfo.ItemVinc_ivd = ItemVinc_ivd

           ' ValidaDelete runs again inside this call with the same values.
           Delete(objInsVincDespInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Deletes the row through the base class, then removes the same row from the loaded recordset
   ''' so the in-memory copy matches. The database delete comes first, so if it throws, the loaded
   ''' rows are left untouched.
   ''' </summary>
   Public Sub Delete(ByVal objInsVincDespInfo As InsVincDespInfo)
	Dim temp_Obj As InsVincDesp

       temp_Obj = New InsVincDesp()

       Try
           ValidaDelete(objInsVincDespInfo.CodIns_Ivd, objInsVincDespInfo.ContratoVinc_Ivd, objInsVincDespInfo.EmpresaVinc_Ivd, objInsVincDespInfo.Empresa_Ivd, objInsVincDespInfo.ItemVinc_ivd, objInsVincDespInfo.ObraVinc_Ivd, objInsVincDespInfo.Obra_Ivd, objInsVincDespInfo.ProdVinc_Ivd)

           MyBase.Delete(objInsVincDespInfo)

           ' The local clean-up is skipped when nothing is loaded.
           If RowCount <> 0 Then

               ' FindByPrimaryKey and the local row delete run between ArmazenarPosicaoEFiltro and
               ' RestaurarPosicaoFiltro. Whatever view state the first call saves is put back by
               ' the second after the search has moved the view.
               ArmazenarPosicaoEFiltro()

               ' The search uses a key-only copy, so the non-key values of the argument have no
               ' effect on which local row is found.
               Dim objInsVincDespInfoChave As InsVincDespInfo = New InsVincDespInfo()

               objInsVincDespInfoChave.Empresa_Ivd = objInsVincDespInfo.Empresa_Ivd
               objInsVincDespInfoChave.Obra_Ivd = objInsVincDespInfo.Obra_Ivd
               objInsVincDespInfoChave.CodIns_Ivd = objInsVincDespInfo.CodIns_Ivd
               objInsVincDespInfoChave.ProdVinc_Ivd = objInsVincDespInfo.ProdVinc_Ivd
               objInsVincDespInfoChave.ContratoVinc_Ivd = objInsVincDespInfo.ContratoVinc_Ivd
               objInsVincDespInfoChave.ObraVinc_Ivd = objInsVincDespInfo.ObraVinc_Ivd
               objInsVincDespInfoChave.EmpresaVinc_Ivd = objInsVincDespInfo.EmpresaVinc_Ivd
               objInsVincDespInfoChave.ItemVinc_ivd = objInsVincDespInfo.ItemVinc_ivd

               FindByPrimaryKey(objInsVincDespInfoChave)

               ' A key that is not in the loaded rows is not an error; the local step simply does
               ' nothing.
               If Me.DefaultView.Eof = False Then
                   Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                   ' The database row was already removed by MyBase.Delete, so the local delete is
                   ' accepted at once for the current row only.
                   Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
               End If

               RestaurarPosicaoFiltro()
           End If
       Catch ex As Exception
           Throw
       End Try
   End Sub

#Region "GetInfoData"
   ''' <summary>
   ''' Copies the current row into a new Info through the typed properties, all ten fields.
   ''' </summary>
   Public Function GetInfoData() As InsVincDespInfo
       Dim objInsVincDespInfo As InsVincDespInfo = New InsVincDespInfo()

       ' With no current row, EOF or BOF is set, as on an empty recordset, and the returned Info
       ' keeps its default values.
       If DefaultView.Eof = False AndAlso DefaultView.BOF = False Then

           objInsVincDespInfo.Empresa_Ivd = [Empresa_Ivd]
           objInsVincDespInfo.Obra_Ivd = [Obra_Ivd]
           objInsVincDespInfo.CodIns_Ivd = [CodIns_Ivd]
           objInsVincDespInfo.ProdVinc_Ivd = [ProdVinc_Ivd]
           objInsVincDespInfo.ContratoVinc_Ivd = [ContratoVinc_Ivd]
           objInsVincDespInfo.ObraVinc_Ivd = [ObraVinc_Ivd]
           objInsVincDespInfo.Custo_Ivd = [Custo_Ivd]
           objInsVincDespInfo.Desembolso_Ivd = [Desembolso_Ivd]
           objInsVincDespInfo.EmpresaVinc_Ivd = [EmpresaVinc_Ivd]
           objInsVincDespInfo.ItemVinc_ivd = [ItemVinc_ivd]

       End If

       Return objInsVincDespInfo
   End Function

#End Region

#Region "Distibution Methods"
   ''' <summary>
   ''' Join builder over one JoinParameter of the query. Column properties cache the JoinCondition
   ''' they get from TearOff, but JoinsProxy returns a new JoinClause on each lookup, so that cache
   ''' lasts only as long as one wrapper. The JoinConditions dictionary is what keeps repeated
   ''' lookups from adding duplicates.
   ''' </summary>
   <ComVisible(False)> _
Public Class JoinClause

''' <summary>
''' Per-column cache slots for this wrapper. ClearJoinConditions resets them together with the
''' dictionary.
''' </summary>
Private _Empresa_Ivd_J As JoinCondition = Nothing
Private _Obra_Ivd_J As JoinCondition = Nothing
Private _CodIns_Ivd_J As JoinCondition = Nothing
Private _ProdVinc_Ivd_J As JoinCondition = Nothing
Private _ContratoVinc_Ivd_J As JoinCondition = Nothing
Private _ObraVinc_Ivd_J As JoinCondition = Nothing
Private _Custo_Ivd_J As JoinCondition = Nothing
Private _Desembolso_Ivd_J As JoinCondition = Nothing
Private _EmpresaVinc_Ivd_J As JoinCondition = Nothing
Private _ItemVinc_ivd_J As JoinCondition = Nothing


       Private _joinparameter as JoinParameter

       Public Sub New(JParameter As JoinParameter)
           _joinparameter = JParameter
       End Sub

       Private _tearOff As TearOffJoinParameter
       ''' <summary>
       ''' One tear-off per wrapper, sharing this wrapper's JoinParameter.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffJoinParameter
       Get
           If _tearOff Is Nothing Then
               _tearOff = new TearOffJoinParameter(_joinparameter)
               End If
               Return _tearOff
           End Get
       End Property

       ''' <summary>
       ''' Forwards to the JoinParameter. No check against ColumnNames happens here, so any column
       ''' name of the joined table is passed through.
       ''' </summary>
       Public Sub AddResultColumn(ColumnName As String)
           _joinparameter.AddResultColumnFromJoinedTable(ColumnName) 
       End Sub

       Public Sub ClearResultColumn()
           _joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' Empties the dictionary and the cached slots together. Clearing only the dictionary would
       ''' leave the properties returning conditions that are no longer part of the join.
       ''' </summary>
       Protected Sub ClearJoinConditions()
           _joinparameter.JoinConditions.Clear()
           _Empresa_Ivd_J = Nothing
           _Obra_Ivd_J = Nothing
           _CodIns_Ivd_J = Nothing
           _ProdVinc_Ivd_J = Nothing
           _ContratoVinc_Ivd_J = Nothing
           _ObraVinc_Ivd_J = Nothing
           _Custo_Ivd_J = Nothing
           _Desembolso_Ivd_J = Nothing
           _EmpresaVinc_Ivd_J = Nothing
           _ItemVinc_ivd_J = Nothing
       End Sub

       ''' <summary>
       ''' Adds a condition keyed by the source column, or reuses one already under that key. With
       ''' no FromJoinClause the key is the bare column name, the same key the TearOff properties
       ''' use. So AddJoinCondition(Nothing, Parameters.Obra_Ivd) and TearOff.Obra_Ivd share one
       ''' entry, and whichever runs first creates it.
       ''' </summary>
       Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
           Dim condition As JoinCondition
           Dim fromkey As String

           If FromJoinClause Is Nothing Then
               fromkey = ColumnParameter.Name.Replace("@", "")
           Else
               ' Example: a FromJoinClause with alias X and Parameters.Obra_Ivd give the key
               ' [X].[Obra_Ivd].
               fromkey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
           End If

           ' An existing entry is returned as it is, and the Operand passed on this call is then
           ' ignored.
           If _joinparameter.JoinConditions.ContainsKey(fromkey) Then
               condition = _joinparameter.JoinConditions(fromkey)
           Else
               ' The new condition passes Nothing where the TearOff properties pass the table name
               ' "InsVincDesp".
               condition = New JoinCondition(fromkey, ColumnParameter, "", Operand, False, Nothing, Nothing)
               _joinparameter.AddJoinCondition(condition)
           End If

           Return condition
       End Function

	''' <summary>
	''' Cached per wrapper. The underlying condition is still reused through the dictionary when a
	''' new wrapper is created for the same join.
	''' </summary>
	Public ReadOnly Property Empresa_Ivd() As JoinCondition 
		Get
			If _Empresa_Ivd_J Is Nothing Then
				_Empresa_Ivd_J = TearOff.Empresa_Ivd
			End If
			Return _Empresa_Ivd_J
		End Get
	End Property

	Public ReadOnly Property Obra_Ivd() As JoinCondition 
		Get
			If _Obra_Ivd_J Is Nothing Then
				_Obra_Ivd_J = TearOff.Obra_Ivd
			End If
			Return _Obra_Ivd_J
		End Get
	End Property

	Public ReadOnly Property CodIns_Ivd() As JoinCondition 
		Get
			If _CodIns_Ivd_J Is Nothing Then
				_CodIns_Ivd_J = TearOff.CodIns_Ivd
			End If
			Return _CodIns_Ivd_J
		End Get
	End Property

	Public ReadOnly Property ProdVinc_Ivd() As JoinCondition 
		Get
			If _ProdVinc_Ivd_J Is Nothing Then
				_ProdVinc_Ivd_J = TearOff.ProdVinc_Ivd
			End If
			Return _ProdVinc_Ivd_J
		End Get
	End Property

	Public ReadOnly Property ContratoVinc_Ivd() As JoinCondition 
		Get
			If _ContratoVinc_Ivd_J Is Nothing Then
				_ContratoVinc_Ivd_J = TearOff.ContratoVinc_Ivd
			End If
			Return _ContratoVinc_Ivd_J
		End Get
	End Property

	Public ReadOnly Property ObraVinc_Ivd() As JoinCondition 
		Get
			If _ObraVinc_Ivd_J Is Nothing Then
				_ObraVinc_Ivd_J = TearOff.ObraVinc_Ivd
			End If
			Return _ObraVinc_Ivd_J
		End Get
	End Property

	Public ReadOnly Property Custo_Ivd() As JoinCondition 
		Get
			If _Custo_Ivd_J Is Nothing Then
				_Custo_Ivd_J = TearOff.Custo_Ivd
			End If
			Return _Custo_Ivd_J
		End Get
	End Property

	Public ReadOnly Property Desembolso_Ivd() As JoinCondition 
		Get
			If _Desembolso_Ivd_J Is Nothing Then
				_Desembolso_Ivd_J = TearOff.Desembolso_Ivd
			End If
			Return _Desembolso_Ivd_J
		End Get
	End Property

	Public ReadOnly Property EmpresaVinc_Ivd() As JoinCondition 
		Get
			If _EmpresaVinc_Ivd_J Is Nothing Then
				_EmpresaVinc_Ivd_J = TearOff.EmpresaVinc_Ivd
			End If
			Return _EmpresaVinc_Ivd_J
		End Get
	End Property

	Public ReadOnly Property ItemVinc_ivd() As JoinCondition 
		Get
			If _ItemVinc_ivd_J Is Nothing Then
				_ItemVinc_ivd_J = TearOff.ItemVinc_ivd
			End If
			Return _ItemVinc_ivd_J
		End Get
	End Property


       ''' <summary>
       ''' Looks up each column's condition in the JoinParameter's dictionary by column name and
       ''' creates it only if it is absent. Unlike the where and aggregate tear-offs, repeated reads
       ''' here never add a duplicate.
       ''' </summary>
       <ComVisible(False)> _
	Public Class TearOffJoinParameter

           Public Sub New(clause As JoinParameter)
               Me._clause = clause
           End Sub

		Public ReadOnly Property Empresa_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("Empresa_Ivd") Then
					where = _clause.JoinConditions("Empresa_Ivd")
				Else
					' New conditions use the EQUAL operand, this column's parameter and the table
					' name "InsVincDesp".
					where = New JoinCondition("Empresa_Ivd", _InsVincDesp.Parameters.Empresa_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("Obra_Ivd") Then
					where = _clause.JoinConditions("Obra_Ivd")
				Else
					where = New JoinCondition("Obra_Ivd", _InsVincDesp.Parameters.Obra_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("CodIns_Ivd") Then
					where = _clause.JoinConditions("CodIns_Ivd")
				Else
					where = New JoinCondition("CodIns_Ivd", _InsVincDesp.Parameters.CodIns_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ProdVinc_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("ProdVinc_Ivd") Then
					where = _clause.JoinConditions("ProdVinc_Ivd")
				Else
					where = New JoinCondition("ProdVinc_Ivd", _InsVincDesp.Parameters.ProdVinc_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ContratoVinc_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("ContratoVinc_Ivd") Then
					where = _clause.JoinConditions("ContratoVinc_Ivd")
				Else
					where = New JoinCondition("ContratoVinc_Ivd", _InsVincDesp.Parameters.ContratoVinc_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraVinc_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("ObraVinc_Ivd") Then
					where = _clause.JoinConditions("ObraVinc_Ivd")
				Else
					where = New JoinCondition("ObraVinc_Ivd", _InsVincDesp.Parameters.ObraVinc_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Custo_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("Custo_Ivd") Then
					where = _clause.JoinConditions("Custo_Ivd")
				Else
					where = New JoinCondition("Custo_Ivd", _InsVincDesp.Parameters.Custo_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Desembolso_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("Desembolso_Ivd") Then
					where = _clause.JoinConditions("Desembolso_Ivd")
				Else
					where = New JoinCondition("Desembolso_Ivd", _InsVincDesp.Parameters.Desembolso_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaVinc_Ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("EmpresaVinc_Ivd") Then
					where = _clause.JoinConditions("EmpresaVinc_Ivd")
				Else
					where = New JoinCondition("EmpresaVinc_Ivd", _InsVincDesp.Parameters.EmpresaVinc_Ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemVinc_ivd() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey("ItemVinc_ivd") Then
					where = _clause.JoinConditions("ItemVinc_ivd")
				Else
					where = New JoinCondition("ItemVinc_ivd", _InsVincDesp.Parameters.ItemVinc_ivd, "", WhereParameter.Operand.EQUAL, False, Nothing, "InsVincDesp")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


           Private _clause as JoinParameter
       End Class
End Class


''' <summary>
''' The join list that Joins hands to the Query. The default Item looks up a join by alias and wraps
''' it in a new JoinClause each time, or returns Nothing when the alias is unknown, so callers must
''' check for Nothing before use.
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
       Inherits DynamicQuery.ListJoinsParameter
       Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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

#Region "Fields Struct"
   ''' <summary>
   ''' Holds one Field reference per column for GetField. Each one starts as Nothing.
   ''' </summary>
   Private Class MyFields
	Public Property [Empresa_Ivd] As UAUADODB.Field
       Public Property [Obra_Ivd] As UAUADODB.Field
       Public Property [CodIns_Ivd] As UAUADODB.Field
       Public Property [ProdVinc_Ivd] As UAUADODB.Field
       Public Property [ContratoVinc_Ivd] As UAUADODB.Field
       Public Property [ObraVinc_Ivd] As UAUADODB.Field
       Public Property [Custo_Ivd] As UAUADODB.Field
       Public Property [Desembolso_Ivd] As UAUADODB.Field
       Public Property [EmpresaVinc_Ivd] As UAUADODB.Field
       Public Property [ItemVinc_ivd] As UAUADODB.Field

   End Class
#End Region	

End Class
