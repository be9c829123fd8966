' Maps the AdContSiMed table onto an entity built on SqlClientEntity; the table has seventeen
' columns, and thirteen of them form a composite key. The current row is exposed through typed
' properties and through string-valued s_ properties that turn an empty string into a database
' null. Nested builder classes let callers attach where, aggregate and join terms to the entity's
' Query. Each builder caches the term it first creates until a reset clears the cache and flushes
' the Query. Insert, update and delete commands are assembled from the shared Parameters
' factories, always appended in one fixed column order so positional placeholders line up. The
' info-object methods validate required fields first and then hand off to the base class; AddNew
' and Delete also keep the loaded recordset in step with the key they were given.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' This class should not be instantiated in real
''' application code, instead the subclass AdContSiMed
''' should be used.
''' </summary>
Public MustInherit Class _AdContSiMed
	Inherits SqlClientEntity

	''' <summary>
	''' Factories for the ADO parameter of each column, named as the column with a leading @. Each
	''' getter calls UAUADODBUtil.CriaADODBAParameter on every access instead of holding a stored
	''' object. The names matter beyond binding: GetInsertCommand strips the @ to produce the INSERT
	''' column list, and AddJoinCondition strips it to form a join key. A parameter name must
	''' therefore stay equal to its column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' SmallInt here pairs with the Int16 Empresa_AdSiMed property and the Short arguments of
		''' Delete, so changing the column type means changing all three together.
		''' </summary>
		Public Shared ReadOnly Property Empresa_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_AdSiMed", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_AdSiMed As Parameter
			Get
				' String parameters carry their declared length (5 here; 10, 50 and 8 on other
				' columns), while the integer and date parameters pass 0 as size.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_AdSiMed", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Contrato_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_AdSiMed", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodMed_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMed_AdSiMed", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property InsMed__AdSiMed As Parameter
			Get
				' The doubled underscore is part of the column name and must be kept exactly,
				' since the INSERT column list is taken from this parameter name.
				Return UAUADODBUtil.CriaADODBAParameter("@InsMed__AdSiMed", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property Prod_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_AdSiMed", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ContratoPl_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContratoPl_AdSiMed", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ItemPl_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemPl_AdSiMed", SqlDbType.VarChar, 50)
			End Get
		End Property
		Public Shared ReadOnly Property Comp_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_AdSiMed", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property InsumoPl_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InsumoPl_AdSiMed", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property ItemContrato_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemContrato_AdSiMed", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Valor_AdSiMed As Parameter
			Get
				' Both Valor columns are typed with ADO's DataTypeEnum.adDouble instead of
				' SqlDbType and pass two further numbers: 18 and 6 here, against 18 and 2 for
				' ValorExcedente_AdSiMed. The two amounts are therefore declared differently even
				' though both map to Double properties.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_AdSiMed", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_AdSiMed", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_AdSiMed", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumAdContSi_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAdContSi_AdSiMed", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumAdiantVinc_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAdiantVinc_AdSiMed", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValorExcedente_AdSiMed As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorExcedente_AdSiMed", DataTypeEnum.adDouble, 18, 2S)
			End Get
		End Property
	End Class

	''' <summary>
	''' Column names as constants, each equal to its parameter name without the @. The typed
	''' properties, the where, aggregate and join builders, and the IsColumnNull and SetColumnNull
	''' calls all find columns through these strings. Renaming a column means changing this
	''' constant, the parameter name, and the literal arrays in GetPrimaryKeyFields and
	''' AdContSiMedColumnNames together.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_AdSiMed As String = "Empresa_AdSiMed"
		Public Const Obra_AdSiMed As String = "Obra_AdSiMed"
		Public Const Contrato_AdSiMed As String = "Contrato_AdSiMed"
		Public Const CodMed_AdSiMed As String = "CodMed_AdSiMed"
		Public Const InsMed__AdSiMed As String = "InsMed__AdSiMed"
		Public Const Prod_AdSiMed As String = "Prod_AdSiMed"
		Public Const ContratoPl_AdSiMed As String = "ContratoPl_AdSiMed"
		Public Const ItemPl_AdSiMed As String = "ItemPl_AdSiMed"
		Public Const Comp_AdSiMed As String = "Comp_AdSiMed"
		Public Const InsumoPl_AdSiMed As String = "InsumoPl_AdSiMed"
		Public Const ItemContrato_AdSiMed As String = "ItemContrato_AdSiMed"
		Public Const Valor_AdSiMed As String = "Valor_AdSiMed"
		Public Const UsrAlt_AdSiMed As String = "UsrAlt_AdSiMed"
		Public Const DataAlt_AdSiMed As String = "DataAlt_AdSiMed"
		Public Const NumAdContSi_AdSiMed As String = "NumAdContSi_AdSiMed"
		Public Const NumAdiantVinc_AdSiMed As String = "NumAdiantVinc_AdSiMed"
		Public Const ValorExcedente_AdSiMed As String = "ValorExcedente_AdSiMed"
	End Class

	''' <summary>
	''' Builder for equality filters on this entity's query. Each column property hands back a
	''' WhereParameter already registered with the owning entity's Query under its QuerySource, and
	''' the caller then sets its value. One registered term is cached per column, so reading
	''' Where.Obra_AdSiMed twice configures one filter rather than two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Uncached access to where terms: every read of one of these properties builds a new
		''' WhereParameter and registers it. Reading TearOff.Contrato_AdSiMed twice therefore puts
		''' two Contrato conditions into the query. This is the route when the same column must
		''' appear in more than one term.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Empresa_AdSiMed() As WhereParameter
				Get
					' Every term starts with the Equal operand and the column's parameter
					' definition. Registration happens on the next line, before the caller sets
					' any value, so the term is already part of the query when this getter
					' returns.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_AdSiMed, Parameters.Empresa_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_AdSiMed, Parameters.Obra_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_AdSiMed, Parameters.Contrato_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMed_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_AdSiMed, Parameters.CodMed_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsMed__AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsMed__AdSiMed, Parameters.InsMed__AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_AdSiMed, Parameters.Prod_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoPl_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoPl_AdSiMed, Parameters.ContratoPl_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPl_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPl_AdSiMed, Parameters.ItemPl_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_AdSiMed, Parameters.Comp_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPl_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPl_AdSiMed, Parameters.InsumoPl_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemContrato_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemContrato_AdSiMed, Parameters.ItemContrato_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_AdSiMed, Parameters.Valor_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_AdSiMed, Parameters.UsrAlt_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_AdSiMed, Parameters.DataAlt_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAdContSi_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAdContSi_AdSiMed, Parameters.NumAdContSi_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAdiantVinc_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAdiantVinc_AdSiMed, Parameters.NumAdiantVinc_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExcedente_AdSiMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorExcedente_AdSiMed, Parameters.ValorExcedente_AdSiMed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning WhereClause's private _entity; a nested VB
			''' class may read the private members of the class that contains it.
			''' </summary>
			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Created once per WhereClause and then reused; it holds no per-column state, so all
		''' cached properties can share it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

			Private _tearOff As TearOffWhereParameter
#End Region


		''' <summary>
		''' The first read goes through TearOff, which registers a new term, and the result is kept
		''' in the _W field. Later reads return that same registered term without adding another.
		''' After WhereClauseReset the field is Nothing again, and the next read registers a fresh
		''' term.
		''' </summary>
		Public ReadOnly Property Empresa_AdSiMed() As WhereParameter
			Get
				If _Empresa_AdSiMed_W Is Nothing Then
					_Empresa_AdSiMed_W = TearOff.Empresa_AdSiMed
				End If
				Return _Empresa_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Obra_AdSiMed() As WhereParameter
			Get
				If _Obra_AdSiMed_W Is Nothing Then
					_Obra_AdSiMed_W = TearOff.Obra_AdSiMed
				End If
				Return _Obra_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AdSiMed() As WhereParameter
			Get
				If _Contrato_AdSiMed_W Is Nothing Then
					_Contrato_AdSiMed_W = TearOff.Contrato_AdSiMed
				End If
				Return _Contrato_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property CodMed_AdSiMed() As WhereParameter
			Get
				If _CodMed_AdSiMed_W Is Nothing Then
					_CodMed_AdSiMed_W = TearOff.CodMed_AdSiMed
				End If
				Return _CodMed_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property InsMed__AdSiMed() As WhereParameter
			Get
				If _InsMed__AdSiMed_W Is Nothing Then
					_InsMed__AdSiMed_W = TearOff.InsMed__AdSiMed
				End If
				Return _InsMed__AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Prod_AdSiMed() As WhereParameter
			Get
				If _Prod_AdSiMed_W Is Nothing Then
					_Prod_AdSiMed_W = TearOff.Prod_AdSiMed
				End If
				Return _Prod_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property ContratoPl_AdSiMed() As WhereParameter
			Get
				If _ContratoPl_AdSiMed_W Is Nothing Then
					_ContratoPl_AdSiMed_W = TearOff.ContratoPl_AdSiMed
				End If
				Return _ContratoPl_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property ItemPl_AdSiMed() As WhereParameter
			Get
				If _ItemPl_AdSiMed_W Is Nothing Then
					_ItemPl_AdSiMed_W = TearOff.ItemPl_AdSiMed
				End If
				Return _ItemPl_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Comp_AdSiMed() As WhereParameter
			Get
				If _Comp_AdSiMed_W Is Nothing Then
					_Comp_AdSiMed_W = TearOff.Comp_AdSiMed
				End If
				Return _Comp_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property InsumoPl_AdSiMed() As WhereParameter
			Get
				If _InsumoPl_AdSiMed_W Is Nothing Then
					_InsumoPl_AdSiMed_W = TearOff.InsumoPl_AdSiMed
				End If
				Return _InsumoPl_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property ItemContrato_AdSiMed() As WhereParameter
			Get
				If _ItemContrato_AdSiMed_W Is Nothing Then
					_ItemContrato_AdSiMed_W = TearOff.ItemContrato_AdSiMed
				End If
				Return _ItemContrato_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Valor_AdSiMed() As WhereParameter
			Get
				If _Valor_AdSiMed_W Is Nothing Then
					_Valor_AdSiMed_W = TearOff.Valor_AdSiMed
				End If
				Return _Valor_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AdSiMed() As WhereParameter
			Get
				If _UsrAlt_AdSiMed_W Is Nothing Then
					_UsrAlt_AdSiMed_W = TearOff.UsrAlt_AdSiMed
				End If
				Return _UsrAlt_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_AdSiMed() As WhereParameter
			Get
				If _DataAlt_AdSiMed_W Is Nothing Then
					_DataAlt_AdSiMed_W = TearOff.DataAlt_AdSiMed
				End If
				Return _DataAlt_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property NumAdContSi_AdSiMed() As WhereParameter
			Get
				If _NumAdContSi_AdSiMed_W Is Nothing Then
					_NumAdContSi_AdSiMed_W = TearOff.NumAdContSi_AdSiMed
				End If
				Return _NumAdContSi_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property NumAdiantVinc_AdSiMed() As WhereParameter
			Get
				If _NumAdiantVinc_AdSiMed_W Is Nothing Then
					_NumAdiantVinc_AdSiMed_W = TearOff.NumAdiantVinc_AdSiMed
				End If
				Return _NumAdiantVinc_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property ValorExcedente_AdSiMed() As WhereParameter
			Get
				If _ValorExcedente_AdSiMed_W Is Nothing Then
					_ValorExcedente_AdSiMed_W = TearOff.ValorExcedente_AdSiMed
				End If
				Return _ValorExcedente_AdSiMed_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache of registered terms; Nothing means this clause has not created a term
		''' for the column since construction or since the last reset.
		''' </summary>
		Private _Empresa_AdSiMed_W As WhereParameter = Nothing
		Private _Obra_AdSiMed_W As WhereParameter = Nothing
		Private _Contrato_AdSiMed_W As WhereParameter = Nothing
		Private _CodMed_AdSiMed_W As WhereParameter = Nothing
		Private _InsMed__AdSiMed_W As WhereParameter = Nothing
		Private _Prod_AdSiMed_W As WhereParameter = Nothing
		Private _ContratoPl_AdSiMed_W As WhereParameter = Nothing
		Private _ItemPl_AdSiMed_W As WhereParameter = Nothing
		Private _Comp_AdSiMed_W As WhereParameter = Nothing
		Private _InsumoPl_AdSiMed_W As WhereParameter = Nothing
		Private _ItemContrato_AdSiMed_W As WhereParameter = Nothing
		Private _Valor_AdSiMed_W As WhereParameter = Nothing
		Private _UsrAlt_AdSiMed_W As WhereParameter = Nothing
		Private _DataAlt_AdSiMed_W As WhereParameter = Nothing
		Private _NumAdContSi_AdSiMed_W As WhereParameter = Nothing
		Private _NumAdiantVinc_AdSiMed_W As WhereParameter = Nothing
		Private _ValorExcedente_AdSiMed_W As WhereParameter = Nothing

		''' <summary>
		''' Returns the clause to its starting state so a new set of filters can be built on the
		''' same entity.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_AdSiMed_W = Nothing
			_Obra_AdSiMed_W = Nothing
			_Contrato_AdSiMed_W = Nothing
			_CodMed_AdSiMed_W = Nothing
			_InsMed__AdSiMed_W = Nothing
			_Prod_AdSiMed_W = Nothing
			_ContratoPl_AdSiMed_W = Nothing
			_ItemPl_AdSiMed_W = Nothing
			_Comp_AdSiMed_W = Nothing
			_InsumoPl_AdSiMed_W = Nothing
			_ItemContrato_AdSiMed_W = Nothing
			_Valor_AdSiMed_W = Nothing
			_UsrAlt_AdSiMed_W = Nothing
			_DataAlt_AdSiMed_W = Nothing
			_NumAdContSi_AdSiMed_W = Nothing
			_NumAdiantVinc_AdSiMed_W = Nothing
			_ValorExcedente_AdSiMed_W = Nothing
			' The cache clearing above and this flush go together. Clearing only the cache would
			' leave old terms in the query. Flushing only the query would let the cached
			' properties hand back terms the query no longer holds.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity reference is stored, and every term this clause registers goes into that
		''' entity's Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Same pattern as WhereClause but for aggregate terms: column properties return an
	''' AggregateParameter registered through Query.AddAggregateParameter and cached per column
	''' until AggregateClauseReset. Unlike the where terms, these are registered without passing
	''' QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Uncached access: each property read builds and registers a new AggregateParameter, so two
	''' reads give two aggregate terms on the same column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

	Public ReadOnly Property Empresa_AdSiMed() As AggregateParameter
		Get
			' The local is named where, but it holds an aggregate term built from the column name
			' and parameter definition only, with no operand.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_AdSiMed, Parameters.Empresa_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_AdSiMed, Parameters.Obra_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Contrato_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_AdSiMed, Parameters.Contrato_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodMed_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_AdSiMed, Parameters.CodMed_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property InsMed__AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsMed__AdSiMed, Parameters.InsMed__AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Prod_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_AdSiMed, Parameters.Prod_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ContratoPl_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoPl_AdSiMed, Parameters.ContratoPl_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ItemPl_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPl_AdSiMed, Parameters.ItemPl_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Comp_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_AdSiMed, Parameters.Comp_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property InsumoPl_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPl_AdSiMed, Parameters.InsumoPl_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ItemContrato_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemContrato_AdSiMed, Parameters.ItemContrato_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Valor_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_AdSiMed, Parameters.Valor_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_AdSiMed, Parameters.UsrAlt_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_AdSiMed, Parameters.DataAlt_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumAdContSi_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAdContSi_AdSiMed, Parameters.NumAdContSi_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumAdiantVinc_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAdiantVinc_AdSiMed, Parameters.NumAdiantVinc_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorExcedente_AdSiMed() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorExcedente_AdSiMed, Parameters.ValorExcedente_AdSiMed)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class

	''' <summary>
	''' Created lazily and shared by every cached property of this clause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			if _tearOff Is Nothing then
				_tearOff = new TearOffAggregateParameter(Me)
			end if

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter
	
#End Region

		''' <summary>
		''' Registers on the first read through TearOff and caches the term in the matching _W
		''' field. Repeated reads of Aggregate.Empresa_AdSiMed therefore refer to one aggregate
		''' term.
		''' </summary>
		Public ReadOnly Property Empresa_AdSiMed() As AggregateParameter
			Get
				If _Empresa_AdSiMed_W Is Nothing Then
					_Empresa_AdSiMed_W = TearOff.Empresa_AdSiMed
				End If
				Return _Empresa_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Obra_AdSiMed() As AggregateParameter
			Get
				If _Obra_AdSiMed_W Is Nothing Then
					_Obra_AdSiMed_W = TearOff.Obra_AdSiMed
				End If
				Return _Obra_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AdSiMed() As AggregateParameter
			Get
				If _Contrato_AdSiMed_W Is Nothing Then
					_Contrato_AdSiMed_W = TearOff.Contrato_AdSiMed
				End If
				Return _Contrato_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property CodMed_AdSiMed() As AggregateParameter
			Get
				If _CodMed_AdSiMed_W Is Nothing Then
					_CodMed_AdSiMed_W = TearOff.CodMed_AdSiMed
				End If
				Return _CodMed_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property InsMed__AdSiMed() As AggregateParameter
			Get
				If _InsMed__AdSiMed_W Is Nothing Then
					_InsMed__AdSiMed_W = TearOff.InsMed__AdSiMed
				End If
				Return _InsMed__AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Prod_AdSiMed() As AggregateParameter
			Get
				If _Prod_AdSiMed_W Is Nothing Then
					_Prod_AdSiMed_W = TearOff.Prod_AdSiMed
				End If
				Return _Prod_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property ContratoPl_AdSiMed() As AggregateParameter
			Get
				If _ContratoPl_AdSiMed_W Is Nothing Then
					_ContratoPl_AdSiMed_W = TearOff.ContratoPl_AdSiMed
				End If
				Return _ContratoPl_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property ItemPl_AdSiMed() As AggregateParameter
			Get
				If _ItemPl_AdSiMed_W Is Nothing Then
					_ItemPl_AdSiMed_W = TearOff.ItemPl_AdSiMed
				End If
				Return _ItemPl_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Comp_AdSiMed() As AggregateParameter
			Get
				If _Comp_AdSiMed_W Is Nothing Then
					_Comp_AdSiMed_W = TearOff.Comp_AdSiMed
				End If
				Return _Comp_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property InsumoPl_AdSiMed() As AggregateParameter
			Get
				If _InsumoPl_AdSiMed_W Is Nothing Then
					_InsumoPl_AdSiMed_W = TearOff.InsumoPl_AdSiMed
				End If
				Return _InsumoPl_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property ItemContrato_AdSiMed() As AggregateParameter
			Get
				If _ItemContrato_AdSiMed_W Is Nothing Then
					_ItemContrato_AdSiMed_W = TearOff.ItemContrato_AdSiMed
				End If
				Return _ItemContrato_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property Valor_AdSiMed() As AggregateParameter
			Get
				If _Valor_AdSiMed_W Is Nothing Then
					_Valor_AdSiMed_W = TearOff.Valor_AdSiMed
				End If
				Return _Valor_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AdSiMed() As AggregateParameter
			Get
				If _UsrAlt_AdSiMed_W Is Nothing Then
					_UsrAlt_AdSiMed_W = TearOff.UsrAlt_AdSiMed
				End If
				Return _UsrAlt_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_AdSiMed() As AggregateParameter
			Get
				If _DataAlt_AdSiMed_W Is Nothing Then
					_DataAlt_AdSiMed_W = TearOff.DataAlt_AdSiMed
				End If
				Return _DataAlt_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property NumAdContSi_AdSiMed() As AggregateParameter
			Get
				If _NumAdContSi_AdSiMed_W Is Nothing Then
					_NumAdContSi_AdSiMed_W = TearOff.NumAdContSi_AdSiMed
				End If
				Return _NumAdContSi_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property NumAdiantVinc_AdSiMed() As AggregateParameter
			Get
				If _NumAdiantVinc_AdSiMed_W Is Nothing Then
					_NumAdiantVinc_AdSiMed_W = TearOff.NumAdiantVinc_AdSiMed
				End If
				Return _NumAdiantVinc_AdSiMed_W
			End Get
		End Property

		Public ReadOnly Property ValorExcedente_AdSiMed() As AggregateParameter
			Get
				If _ValorExcedente_AdSiMed_W Is Nothing Then
					_ValorExcedente_AdSiMed_W = TearOff.ValorExcedente_AdSiMed
				End If
				Return _ValorExcedente_AdSiMed_W
			End Get
		End Property

		Private _Empresa_AdSiMed_W As AggregateParameter = Nothing
		Private _Obra_AdSiMed_W As AggregateParameter = Nothing
		Private _Contrato_AdSiMed_W As AggregateParameter = Nothing
		Private _CodMed_AdSiMed_W As AggregateParameter = Nothing
		Private _InsMed__AdSiMed_W As AggregateParameter = Nothing
		Private _Prod_AdSiMed_W As AggregateParameter = Nothing
		Private _ContratoPl_AdSiMed_W As AggregateParameter = Nothing
		Private _ItemPl_AdSiMed_W As AggregateParameter = Nothing
		Private _Comp_AdSiMed_W As AggregateParameter = Nothing
		Private _InsumoPl_AdSiMed_W As AggregateParameter = Nothing
		Private _ItemContrato_AdSiMed_W As AggregateParameter = Nothing
		Private _Valor_AdSiMed_W As AggregateParameter = Nothing
		Private _UsrAlt_AdSiMed_W As AggregateParameter = Nothing
		Private _DataAlt_AdSiMed_W As AggregateParameter = Nothing
		Private _NumAdContSi_AdSiMed_W As AggregateParameter = Nothing
		Private _NumAdiantVinc_AdSiMed_W As AggregateParameter = Nothing
		Private _ValorExcedente_AdSiMed_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears all seventeen cached aggregate terms and then flushes the aggregate list on the
		''' Query, the same pairing as WhereClauseReset. Where terms are untouched by this reset.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Empresa_AdSiMed_W = Nothing
		_Obra_AdSiMed_W = Nothing
		_Contrato_AdSiMed_W = Nothing
		_CodMed_AdSiMed_W = Nothing
		_InsMed__AdSiMed_W = Nothing
		_Prod_AdSiMed_W = Nothing
		_ContratoPl_AdSiMed_W = Nothing
		_ItemPl_AdSiMed_W = Nothing
		_Comp_AdSiMed_W = Nothing
		_InsumoPl_AdSiMed_W = Nothing
		_ItemContrato_AdSiMed_W = Nothing
		_Valor_AdSiMed_W = Nothing
		_UsrAlt_AdSiMed_W = Nothing
		_DataAlt_AdSiMed_W = Nothing
		_NumAdContSi_AdSiMed_W = Nothing
		_NumAdiantVinc_AdSiMed_W = Nothing
		_ValorExcedente_AdSiMed_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class

	''' <summary>
	''' Wraps one JoinParameter and exposes per-column join conditions on it. Unlike the where and
	''' aggregate builders, conditions are stored in the JoinParameter's JoinConditions dictionary
	''' keyed by column name. That state outlives this wrapper object, while the _J caches do not.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

#Region "JoinCondition TearOff's"
		''' <summary>
		''' Join-condition access without the _J cache. Even so, each property first checks the
		''' JoinConditions dictionary, so at most one condition per column name is ever added
		''' through it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					' Lookup by bare column name. If a condition for Empresa_AdSiMed already
					' exists, whether made here or by AddJoinCondition with no FromJoinClause,
					' that object is returned and nothing is added.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_AdSiMed)
					Else
						' The first argument is the same name the ContainsKey check uses, which
						' keeps a second read from adding a duplicate. This path passes the table
						' name AdContSiMed as the last argument, where AddJoinCondition passes
						' Nothing.
						where = New JoinCondition(ColumnNames.Empresa_AdSiMed, Parameters.Empresa_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.Obra_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.Obra_AdSiMed, Parameters.Obra_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.Contrato_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.Contrato_AdSiMed, Parameters.Contrato_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMed_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodMed_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.CodMed_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.CodMed_AdSiMed, Parameters.CodMed_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property InsMed__AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.InsMed__AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.InsMed__AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.InsMed__AdSiMed, Parameters.InsMed__AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.Prod_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.Prod_AdSiMed, Parameters.Prod_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoPl_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ContratoPl_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.ContratoPl_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.ContratoPl_AdSiMed, Parameters.ContratoPl_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPl_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ItemPl_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.ItemPl_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.ItemPl_AdSiMed, Parameters.ItemPl_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Comp_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.Comp_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.Comp_AdSiMed, Parameters.Comp_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPl_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.InsumoPl_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.InsumoPl_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.InsumoPl_AdSiMed, Parameters.InsumoPl_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemContrato_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ItemContrato_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.ItemContrato_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.ItemContrato_AdSiMed, Parameters.ItemContrato_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.Valor_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.Valor_AdSiMed, Parameters.Valor_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.UsrAlt_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_AdSiMed, Parameters.UsrAlt_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.DataAlt_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_AdSiMed, Parameters.DataAlt_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAdContSi_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAdContSi_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.NumAdContSi_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.NumAdContSi_AdSiMed, Parameters.NumAdContSi_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAdiantVinc_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAdiantVinc_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.NumAdiantVinc_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.NumAdiantVinc_AdSiMed, Parameters.NumAdiantVinc_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExcedente_AdSiMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorExcedente_AdSiMed) Then
						where = _clause.JoinConditions(ColumnNames.ValorExcedente_AdSiMed)
					Else
						where = New JoinCondition(ColumnNames.ValorExcedente_AdSiMed, Parameters.ValorExcedente_AdSiMed, "", WhereParameter.Operand.Equal, False,  Nothing, "AdContSiMed")
						_clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose dictionary every property reads and fills.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Built from _joinparameter rather than from Me, so the tear-off works directly on the
		''' JoinParameter's dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				end if

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
#End Region

		''' <summary>
		''' Every member dereferences _joinparameter without a Nothing check, so a JoinClause is
		''' usable only when constructed around an actual JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub


		''' <summary>
		''' Adds a result column to a joined table.
		''' </summary>
		''' <param name="ColumnName">The name of the column.</param>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Delegates straight to the JoinParameter; this wrapper keeps no list of result
			' columns of its own.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 
		
		''' <summary>
		''' Clear all the result column for this join.
		''' </summary>
		Public Sub ClearResultColumn()
			' Affects result columns only; join conditions are cleared separately by
			' ClearJoinConditions.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub 

		''' <summary>
		''' Clear all the join conditions for this join.
		''' </summary>
		protected Sub ClearJoinConditions()
			' Clears the shared dictionary first and then the seventeen _J caches, so no property
			' can return a condition the dictionary no longer holds. Being Protected, it is
			' reachable only from inside JoinClause or a class deriving from it.
			_joinparameter.JoinConditions.Clear()
			_Empresa_AdSiMed_J = Nothing
			_Obra_AdSiMed_J = Nothing
			_Contrato_AdSiMed_J = Nothing
			_CodMed_AdSiMed_J = Nothing
			_InsMed__AdSiMed_J = Nothing
			_Prod_AdSiMed_J = Nothing
			_ContratoPl_AdSiMed_J = Nothing
			_ItemPl_AdSiMed_J = Nothing
			_Comp_AdSiMed_J = Nothing
			_InsumoPl_AdSiMed_J = Nothing
			_ItemContrato_AdSiMed_J = Nothing
			_Valor_AdSiMed_J = Nothing
			_UsrAlt_AdSiMed_J = Nothing
			_DataAlt_AdSiMed_J = Nothing
			_NumAdContSi_AdSiMed_J = Nothing
			_NumAdiantVinc_AdSiMed_J = Nothing
			_ValorExcedente_AdSiMed_J = Nothing
		End Sub 			

		
		''' <summary>
		''' Add a join condition for this join.
		''' </summary>
		''' <param name="FromJoinClause">null to indicate "FROM Entity" or
		''' a JoinClause object to indicate FROM OtherJoinedEntity
		''' </param>
		''' <param name="ColumnParameter">Column(parameter) of the From table</param>
		''' <param name="Operand">Equal is default</param>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _ 
			Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			' The result is either an existing condition found under the computed key or a newly
			' registered one.
			Dim result as JoinCondition
			Dim CnNameFrom as String 
			
			' With no FromJoinClause the key is the bare column name; for example, @Obra_AdSiMed
			' becomes Obra_AdSiMed. That is the same key the Obra_AdSiMed property uses, so both
			' routes share one condition. With a FromJoinClause whose alias is M, the key becomes
			' [M].[Obra_AdSiMed].
			If FromJoinClause Is Nothing Then
				CnNameFrom = ColumnParameter.Name.Replace("@", "")
			Else
				CnNameFrom = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." +  "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
		
			' Reuse on a key match means the Operand argument of a later call is ignored. Two
			' calls with the same column and FromJoinClause, the first with Equal and the second
			' with another operand, both return the first condition unchanged.
			If Me._joinparameter.JoinConditions.ContainsKey(CnNameFrom) Then
				result = Me._joinparameter.JoinConditions(CnNameFrom)
			Else
				' New conditions made here pass Nothing as the last argument, where the tear-off
				' properties pass the table name.
				result = New JoinCondition(CnNameFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(result)
			End If
			
			return result
		End Function

		''' <summary>
		''' Lazily fetched through TearOff and cached in _Empresa_AdSiMed_J. Joins(alias) makes a
		''' new JoinClause on each call, so this cache lasts only as long as the JoinClause object
		''' the caller holds. The condition itself persists in the dictionary.
		''' </summary>
		Public ReadOnly Property Empresa_AdSiMed() As JoinCondition
			Get
				If _Empresa_AdSiMed_J Is Nothing Then
					_Empresa_AdSiMed_J = TearOff.Empresa_AdSiMed
				End If
				Return _Empresa_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property Obra_AdSiMed() As JoinCondition
			Get
				If _Obra_AdSiMed_J Is Nothing Then
					_Obra_AdSiMed_J = TearOff.Obra_AdSiMed
				End If
				Return _Obra_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property Contrato_AdSiMed() As JoinCondition
			Get
				If _Contrato_AdSiMed_J Is Nothing Then
					_Contrato_AdSiMed_J = TearOff.Contrato_AdSiMed
				End If
				Return _Contrato_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property CodMed_AdSiMed() As JoinCondition
			Get
				If _CodMed_AdSiMed_J Is Nothing Then
					_CodMed_AdSiMed_J = TearOff.CodMed_AdSiMed
				End If
				Return _CodMed_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property InsMed__AdSiMed() As JoinCondition
			Get
				If _InsMed__AdSiMed_J Is Nothing Then
					_InsMed__AdSiMed_J = TearOff.InsMed__AdSiMed
				End If
				Return _InsMed__AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property Prod_AdSiMed() As JoinCondition
			Get
				If _Prod_AdSiMed_J Is Nothing Then
					_Prod_AdSiMed_J = TearOff.Prod_AdSiMed
				End If
				Return _Prod_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property ContratoPl_AdSiMed() As JoinCondition
			Get
				If _ContratoPl_AdSiMed_J Is Nothing Then
					_ContratoPl_AdSiMed_J = TearOff.ContratoPl_AdSiMed
				End If
				Return _ContratoPl_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property ItemPl_AdSiMed() As JoinCondition
			Get
				If _ItemPl_AdSiMed_J Is Nothing Then
					_ItemPl_AdSiMed_J = TearOff.ItemPl_AdSiMed
				End If
				Return _ItemPl_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property Comp_AdSiMed() As JoinCondition
			Get
				If _Comp_AdSiMed_J Is Nothing Then
					_Comp_AdSiMed_J = TearOff.Comp_AdSiMed
				End If
				Return _Comp_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property InsumoPl_AdSiMed() As JoinCondition
			Get
				If _InsumoPl_AdSiMed_J Is Nothing Then
					_InsumoPl_AdSiMed_J = TearOff.InsumoPl_AdSiMed
				End If
				Return _InsumoPl_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property ItemContrato_AdSiMed() As JoinCondition
			Get
				If _ItemContrato_AdSiMed_J Is Nothing Then
					_ItemContrato_AdSiMed_J = TearOff.ItemContrato_AdSiMed
				End If
				Return _ItemContrato_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property Valor_AdSiMed() As JoinCondition
			Get
				If _Valor_AdSiMed_J Is Nothing Then
					_Valor_AdSiMed_J = TearOff.Valor_AdSiMed
				End If
				Return _Valor_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AdSiMed() As JoinCondition
			Get
				If _UsrAlt_AdSiMed_J Is Nothing Then
					_UsrAlt_AdSiMed_J = TearOff.UsrAlt_AdSiMed
				End If
				Return _UsrAlt_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_AdSiMed() As JoinCondition
			Get
				If _DataAlt_AdSiMed_J Is Nothing Then
					_DataAlt_AdSiMed_J = TearOff.DataAlt_AdSiMed
				End If
				Return _DataAlt_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property NumAdContSi_AdSiMed() As JoinCondition
			Get
				If _NumAdContSi_AdSiMed_J Is Nothing Then
					_NumAdContSi_AdSiMed_J = TearOff.NumAdContSi_AdSiMed
				End If
				Return _NumAdContSi_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property NumAdiantVinc_AdSiMed() As JoinCondition
			Get
				If _NumAdiantVinc_AdSiMed_J Is Nothing Then
					_NumAdiantVinc_AdSiMed_J = TearOff.NumAdiantVinc_AdSiMed
				End If
				Return _NumAdiantVinc_AdSiMed_J
			End Get
		End Property

		Public ReadOnly Property ValorExcedente_AdSiMed() As JoinCondition
			Get
				If _ValorExcedente_AdSiMed_J Is Nothing Then
					_ValorExcedente_AdSiMed_J = TearOff.ValorExcedente_AdSiMed
				End If
				Return _ValorExcedente_AdSiMed_J
			End Get
		End Property

		Private _Empresa_AdSiMed_J As JoinCondition = Nothing
		Private _Obra_AdSiMed_J As JoinCondition = Nothing
		Private _Contrato_AdSiMed_J As JoinCondition = Nothing
		Private _CodMed_AdSiMed_J As JoinCondition = Nothing
		Private _InsMed__AdSiMed_J As JoinCondition = Nothing
		Private _Prod_AdSiMed_J As JoinCondition = Nothing
		Private _ContratoPl_AdSiMed_J As JoinCondition = Nothing
		Private _ItemPl_AdSiMed_J As JoinCondition = Nothing
		Private _Comp_AdSiMed_J As JoinCondition = Nothing
		Private _InsumoPl_AdSiMed_J As JoinCondition = Nothing
		Private _ItemContrato_AdSiMed_J As JoinCondition = Nothing
		Private _Valor_AdSiMed_J As JoinCondition = Nothing
		Private _UsrAlt_AdSiMed_J As JoinCondition = Nothing
		Private _DataAlt_AdSiMed_J As JoinCondition = Nothing
		Private _NumAdContSi_AdSiMed_J As JoinCondition = Nothing
		Private _NumAdiantVinc_AdSiMed_J As JoinCondition = Nothing
		Private _ValorExcedente_AdSiMed_J As JoinCondition = Nothing

		''' <summary>
		''' The one JoinParameter this wrapper describes; the tear-off and every method act on it.
		''' </summary>
		Private _joinparameter as JoinParameter
	End Class

	''' <summary>
	''' List of joins handed to this entity's Query by the Joins property; its indexer is the entry
	''' point for configuring one join by alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias as String) As JoinClause
			Get
				If  Me.Contains(JoinedAlias) Then
					' Builds a new JoinClause around the stored JoinParameter on every call. For
					' an alias not in the list it returns Nothing, so callers must check before
					' reaching any property.
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Seventeen Field slots, one per column; each typed property passes its slot to
	''' MyBase.GetField together with the column name on every read and write.
	''' </summary>
	Private class MyFields
		Public Property Empresa_AdSiMed As Field
		Public Property Obra_AdSiMed As Field
		Public Property Contrato_AdSiMed As Field
		Public Property CodMed_AdSiMed As Field
		Public Property InsMed__AdSiMed As Field
		Public Property Prod_AdSiMed As Field
		Public Property ContratoPl_AdSiMed As Field
		Public Property ItemPl_AdSiMed As Field
		Public Property Comp_AdSiMed As Field
		Public Property InsumoPl_AdSiMed As Field
		Public Property ItemContrato_AdSiMed As Field
		Public Property Valor_AdSiMed As Field
		Public Property UsrAlt_AdSiMed As Field
		Public Property DataAlt_AdSiMed As Field
		Public Property NumAdContSi_AdSiMed As Field
		Public Property NumAdiantVinc_AdSiMed As Field
		Public Property ValorExcedente_AdSiMed As Field
	End Class

	''' <summary>
	''' Created with the entity, so the typed properties never receive a Nothing holder.
	''' </summary>
	Private fields as MyFields = new MyFields()

	''' <summary>
	''' The three builder fields start as Nothing and are created on first use by Where, Aggregate
	''' and Joins. An entity that never filters, aggregates or joins never builds them.
	''' </summary>
	Private _whereClause as WhereClause = Nothing

	Private _aggregateClause as AggregateClause = Nothing

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
	''' commands, and the registration of each where term.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "AdContSiMed"
	End Sub

	''' <summary>
	''' Forwards to the base unchanged; the AddNew(AdContSiMedInfo) overload below reaches the base
	''' version directly through MyBase.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
		
	Public Function LoadAll() As Boolean
		' Loads every row of the table with no parameters; here the table name is not wrapped in
		' brackets as it is in the other statements built by this class.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Arguments are in alphabetical column order, matching GetPrimaryKeyFields, not the table
	''' order used for the parameter list below. A caller passing values positionally must follow
	''' this signature, with CodMed_AdSiMed first and Prod_AdSiMed last. The result is whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey( _
		ByVal CodMed_AdSiMed as Integer, _
		ByVal Comp_AdSiMed as String, _
		ByVal ContratoPl_AdSiMed as Integer, _
		ByVal Contrato_AdSiMed as Integer, _
		ByVal Empresa_AdSiMed as Int16, _
		ByVal InsMed__AdSiMed as String, _
		ByVal InsumoPl_AdSiMed as String, _
		ByVal ItemContrato_AdSiMed as Int16, _
		ByVal ItemPl_AdSiMed as String, _
		ByVal NumAdContSi_AdSiMed as Integer, _
		ByVal NumAdiantVinc_AdSiMed as Integer, _
		ByVal Obra_AdSiMed as String, _
		ByVal Prod_AdSiMed as Integer) As Boolean

		' The thirteen key values are keyed by their parameter objects and added in table column
		' order. This one dictionary both produces the declaration text and supplies the values to
		' LoadFromSql.
		Dim parametros as ListDictionary = new ListDictionary()
		Dim wherePrimaryKey as String = ""

		parametros.Add(Parameters.Empresa_AdSiMed, Empresa_AdSiMed)
		parametros.Add(Parameters.Obra_AdSiMed, Obra_AdSiMed)
		parametros.Add(Parameters.Contrato_AdSiMed, Contrato_AdSiMed)
		parametros.Add(Parameters.CodMed_AdSiMed, CodMed_AdSiMed)
		parametros.Add(Parameters.InsMed__AdSiMed, InsMed__AdSiMed)
		parametros.Add(Parameters.Prod_AdSiMed, Prod_AdSiMed)
		parametros.Add(Parameters.ContratoPl_AdSiMed, ContratoPl_AdSiMed)
		parametros.Add(Parameters.ItemPl_AdSiMed, ItemPl_AdSiMed)
		parametros.Add(Parameters.Comp_AdSiMed, Comp_AdSiMed)
		parametros.Add(Parameters.InsumoPl_AdSiMed, InsumoPl_AdSiMed)
		parametros.Add(Parameters.ItemContrato_AdSiMed, ItemContrato_AdSiMed)
		parametros.Add(Parameters.NumAdContSi_AdSiMed, NumAdContSi_AdSiMed)
		parametros.Add(Parameters.NumAdiantVinc_AdSiMed, NumAdiantVinc_AdSiMed)

		' The text returned by CriaDeclaracaoParametros goes in front of the SELECT;
		' GetDeleteCommand prefixes the DELETE the same way, so both key-based statements share
		' this shape.
		Dim declaracao as String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' At this point wherePrimaryKey is still the empty string, so sqlquery ends with "WHERE "
		' and the key condition is attached only in the LoadFromSql call below.
		Dim sqlquery as String = declaracao + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' The condition text comes from the base class and is appended after "WHERE " in the final
		' call. Moving this line above the concatenation would put the condition into sqlquery and
		' then append it a second time.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sqlquery + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Filled on the first ColumnNamesCOM call and reused afterwards.
	''' </summary>
	Private _ColumnNames As AdContSiMedColumnNames

	''' <summary>
	''' The ColumnNames class holds Const fields and is marked ComVisible(False). This method gives
	''' COM clients the same seventeen names as properties of an AdContSiMedColumnNames object.
	''' </summary>
	Public Function ColumnNamesCOM() As AdContSiMedColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = new AdContSiMedColumnNames()
		End If
		Return _ColumnNames
	End Function
	

	''' <summary>
	''' ComClass exposes these read-only name properties over COM; each literal must stay equal to
	''' the matching ColumnNames constant.
	''' </summary>
	<ComClass()> _
	Public Class AdContSiMedColumnNames
		Public Readonly Property Empresa_AdSiMed as String
			Get
				Return "Empresa_AdSiMed"
			end Get
		End Property
		Public Readonly Property Obra_AdSiMed as String
			Get
				Return "Obra_AdSiMed"
			end Get
		End Property
		Public Readonly Property Contrato_AdSiMed as String
			Get
				Return "Contrato_AdSiMed"
			end Get
		End Property
		Public Readonly Property CodMed_AdSiMed as String
			Get
				Return "CodMed_AdSiMed"
			end Get
		End Property
		Public Readonly Property InsMed__AdSiMed as String
			Get
				Return "InsMed__AdSiMed"
			end Get
		End Property
		Public Readonly Property Prod_AdSiMed as String
			Get
				Return "Prod_AdSiMed"
			end Get
		End Property
		Public Readonly Property ContratoPl_AdSiMed as String
			Get
				Return "ContratoPl_AdSiMed"
			end Get
		End Property
		Public Readonly Property ItemPl_AdSiMed as String
			Get
				Return "ItemPl_AdSiMed"
			end Get
		End Property
		Public Readonly Property Comp_AdSiMed as String
			Get
				Return "Comp_AdSiMed"
			end Get
		End Property
		Public Readonly Property InsumoPl_AdSiMed as String
			Get
				Return "InsumoPl_AdSiMed"
			end Get
		End Property
		Public Readonly Property ItemContrato_AdSiMed as String
			Get
				Return "ItemContrato_AdSiMed"
			end Get
		End Property
		Public Readonly Property Valor_AdSiMed as String
			Get
				Return "Valor_AdSiMed"
			end Get
		End Property
		Public Readonly Property UsrAlt_AdSiMed as String
			Get
				Return "UsrAlt_AdSiMed"
			end Get
		End Property
		Public Readonly Property DataAlt_AdSiMed as String
			Get
				Return "DataAlt_AdSiMed"
			end Get
		End Property
		Public Readonly Property NumAdContSi_AdSiMed as String
			Get
				Return "NumAdContSi_AdSiMed"
			end Get
		End Property
		Public Readonly Property NumAdiantVinc_AdSiMed as String
			Get
				Return "NumAdiantVinc_AdSiMed"
			end Get
		End Property
		Public Readonly Property ValorExcedente_AdSiMed as String
			Get
				Return "ValorExcedente_AdSiMed"
			end Get
		End Property
	End Class

	''' <summary>
	''' Reads and writes the current row through the base accessors, with GetField resolving the
	''' column from the Field slot and its name. The Int16 type matches the SmallInt parameter.
	''' </summary>
	Public Overridable Property Empresa_AdSiMed As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_AdSiMed, ColumnNames.Empresa_AdSiMed))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_AdSiMed, ColumnNames.Empresa_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property Obra_AdSiMed As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_AdSiMed, ColumnNames.Obra_AdSiMed))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_AdSiMed, ColumnNames.Obra_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property Contrato_AdSiMed As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_AdSiMed, ColumnNames.Contrato_AdSiMed))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_AdSiMed, ColumnNames.Contrato_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property CodMed_AdSiMed As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodMed_AdSiMed, ColumnNames.CodMed_AdSiMed))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodMed_AdSiMed, ColumnNames.CodMed_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property InsMed__AdSiMed As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.InsMed__AdSiMed, ColumnNames.InsMed__AdSiMed))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.InsMed__AdSiMed, ColumnNames.InsMed__AdSiMed), value)
		End Set
	End Property

	Public Overridable Property Prod_AdSiMed As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_AdSiMed, ColumnNames.Prod_AdSiMed))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_AdSiMed, ColumnNames.Prod_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property ContratoPl_AdSiMed As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.ContratoPl_AdSiMed, ColumnNames.ContratoPl_AdSiMed))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.ContratoPl_AdSiMed, ColumnNames.ContratoPl_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property ItemPl_AdSiMed As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ItemPl_AdSiMed, ColumnNames.ItemPl_AdSiMed))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ItemPl_AdSiMed, ColumnNames.ItemPl_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property Comp_AdSiMed As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_AdSiMed, ColumnNames.Comp_AdSiMed))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Comp_AdSiMed, ColumnNames.Comp_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property InsumoPl_AdSiMed As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoPl_AdSiMed, ColumnNames.InsumoPl_AdSiMed))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.InsumoPl_AdSiMed, ColumnNames.InsumoPl_AdSiMed), value)
		End Set
	End Property

	''' <summary>
	''' Int16 like Empresa_AdSiMed. The two Short key columns use GetShort and SetShort, while the
	''' remaining numeric keys use the Integer accessors.
	''' </summary>
	Public Overridable Property ItemContrato_AdSiMed As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.ItemContrato_AdSiMed, ColumnNames.ItemContrato_AdSiMed))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.ItemContrato_AdSiMed, ColumnNames.ItemContrato_AdSiMed), value)
		End Set
	End Property

	''' <summary>
	''' Valor_AdSiMed and ValorExcedente_AdSiMed are the only Double properties. AddNew copies Valor
	''' unconditionally but carries ValorExcedente's null state across.
	''' </summary>
	Public Overridable Property Valor_AdSiMed As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_AdSiMed, ColumnNames.Valor_AdSiMed))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_AdSiMed, ColumnNames.Valor_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_AdSiMed As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_AdSiMed, ColumnNames.UsrAlt_AdSiMed))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_AdSiMed, ColumnNames.UsrAlt_AdSiMed), value)
		End Set
	End Property

	''' <summary>
	''' Date column. ValidaDadosNotNull rejects an info object whose DataAlt_AdSiMed equals the
	''' midnight value it checks, so a row filled through AddNew(info) never takes that value from
	''' the info object.
	''' </summary>
	Public Overridable Property DataAlt_AdSiMed As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_AdSiMed, ColumnNames.DataAlt_AdSiMed))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_AdSiMed, ColumnNames.DataAlt_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property NumAdContSi_AdSiMed As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAdContSi_AdSiMed, ColumnNames.NumAdContSi_AdSiMed))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumAdContSi_AdSiMed, ColumnNames.NumAdContSi_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property NumAdiantVinc_AdSiMed As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAdiantVinc_AdSiMed, ColumnNames.NumAdiantVinc_AdSiMed))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumAdiantVinc_AdSiMed, ColumnNames.NumAdiantVinc_AdSiMed), value)
		End Set
	End Property

	Public Overridable Property ValorExcedente_AdSiMed As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorExcedente_AdSiMed, ColumnNames.ValorExcedente_AdSiMed))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorExcedente_AdSiMed, ColumnNames.ValorExcedente_AdSiMed), value)
		End Set
	End Property



		
	''' <summary>
	''' String view of the column. A database null reads as String.Empty, and any other value is
	''' formatted by GetShortAsString. Writing String.Empty sets the column null, and any other text
	''' is converted by SetShortAsString and stored through the typed Empresa_AdSiMed property.
	''' </summary>
	Public Overridable Property s_Empresa_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_AdSiMed, ColumnNames.Empresa_AdSiMed))
			End If
		End Get
		Set
			' The VB = operator treats Nothing as an empty string, so assigning Nothing to this
			' property also nulls the column.
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Empresa_AdSiMed)
			Else
		Me.Empresa_AdSiMed = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the s_ setter turns an empty string into a null. Setting s_Obra_AdSiMed =
	''' "" nulls the column, and reading it back yields "" again, so empty and null read alike
	''' through this property.
	''' </summary>
	Public Overridable Property s_Obra_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_AdSiMed, ColumnNames.Obra_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Obra_AdSiMed)
			Else
		Me.Obra_AdSiMed = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_AdSiMed, ColumnNames.Contrato_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Contrato_AdSiMed)
			Else
		Me.Contrato_AdSiMed = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodMed_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.CodMed_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodMed_AdSiMed, ColumnNames.CodMed_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.CodMed_AdSiMed)
			Else
		Me.CodMed_AdSiMed = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsMed__AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.InsMed__AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsMed__AdSiMed, ColumnNames.InsMed__AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.InsMed__AdSiMed)
			Else
		Me.InsMed__AdSiMed = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Prod_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.Prod_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_AdSiMed, ColumnNames.Prod_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Prod_AdSiMed)
			Else
		Me.Prod_AdSiMed = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContratoPl_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.ContratoPl_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ContratoPl_AdSiMed, ColumnNames.ContratoPl_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.ContratoPl_AdSiMed)
			Else
		Me.ContratoPl_AdSiMed = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ItemPl_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemPl_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemPl_AdSiMed, ColumnNames.ItemPl_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.ItemPl_AdSiMed)
			Else
		Me.ItemPl_AdSiMed = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Comp_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.Comp_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_AdSiMed, ColumnNames.Comp_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Comp_AdSiMed)
			Else
		Me.Comp_AdSiMed = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsumoPl_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.InsumoPl_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoPl_AdSiMed, ColumnNames.InsumoPl_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.InsumoPl_AdSiMed)
			Else
		Me.InsumoPl_AdSiMed = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ItemContrato_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemContrato_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.ItemContrato_AdSiMed, ColumnNames.ItemContrato_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.ItemContrato_AdSiMed)
			Else
		Me.ItemContrato_AdSiMed = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column in string form, converted by GetDoubleAsString and SetDoubleAsString; the
	''' empty-string and null rule is the same as for the other s_ properties.
	''' </summary>
	Public Overridable Property s_Valor_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_AdSiMed, ColumnNames.Valor_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Valor_AdSiMed)
			Else
		Me.Valor_AdSiMed = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_AdSiMed, ColumnNames.UsrAlt_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.UsrAlt_AdSiMed)
			Else
		Me.UsrAlt_AdSiMed = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date column in string form; the text format read and accepted is decided by
	''' GetDateTimeAsString and SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataAlt_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_AdSiMed, ColumnNames.DataAlt_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.DataAlt_AdSiMed)
			Else
		Me.DataAlt_AdSiMed = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumAdContSi_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAdContSi_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAdContSi_AdSiMed, ColumnNames.NumAdContSi_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.NumAdContSi_AdSiMed)
			Else
		Me.NumAdContSi_AdSiMed = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumAdiantVinc_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAdiantVinc_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAdiantVinc_AdSiMed, ColumnNames.NumAdiantVinc_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.NumAdiantVinc_AdSiMed)
			Else
		Me.NumAdiantVinc_AdSiMed = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorExcedente_AdSiMed As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorExcedente_AdSiMed) Then
				Return String.Empty
			Else
		Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorExcedente_AdSiMed, ColumnNames.ValorExcedente_AdSiMed))
			End If
		End Get
		Set
			If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.ValorExcedente_AdSiMed)
			Else
		Me.ValorExcedente_AdSiMed = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Use AddParameter to add additional where clause(s) to your queries
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' The WhereClause is created once per entity with Me, so every filter built through it
			' goes into this entity's Query. WhereClauseReset, not a new instance, is how to start
			' a fresh set of filters.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property	

	''' <summary>
	''' Use AddAggregateParameter to aggregate(s) to your queries
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' Same lazy pattern as Where; one AggregateClause lives as long as the entity and
			' feeds this entity's Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a parameterized INSERT over all seventeen columns. Placeholders are positional ?
	''' marks, so the column list and the parameter collection must share one order. Both come from
	''' a single loop over cmd.Parameters, which keeps them aligned.
	''' </summary>
	Protected Overrides function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
		Dim sqlFields as StringBuilder = new StringBuilder()
		Dim sqlValues as StringBuilder = new StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' Each parameter name minus its @ becomes a bracketed column; for example,
		' @Empresa_AdSiMed gives [Empresa_AdSiMed], and one ? is added per column.
		For Each p as UAUADODB.Parameter In cmd.Parameters
			sqlFields.Append("[")
			sqlFields.Append(p.Name.Replace("@",""))
			sqlFields.Append("],")
			sqlValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list, leaving seventeen
		' bracketed names and seventeen question marks. CreateParameters always appends its
		' parameters first, so neither list is empty when trimmed.
		cmd.CommandText = String.Format(("INSERT INTO [{0}] ({1}) VALUES ({2})  "), Me.QuerySource, sqlFields.ToString(0,sqlFields.Length - 1), sqlValues.ToString(0,sqlValues.Length - 1))
	
		return cmd
	End Function

	''' <summary>
	''' Uses the same seventeen parameters in the same order as the insert; the UPDATE text is
	''' produced by the base GetSQLUpdate from that collection.
	''' </summary>
	Protected Overrides function GetUpdateCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
	
		return cmd
	End Function

	''' <summary>
	''' Appends only the thirteen key parameters, the same set as GetPrimaryKeyFields, so the four
	''' non-key columns play no part in deleting.
	''' </summary>
	Protected Overrides function GetDeleteCommand() As UAUADODB.Command
		Dim sqlFields as StringBuilder = new StringBuilder()

		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass() 
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Appended in table column order, matching LoadByPrimaryKey's parameter dictionary rather
		' than the alphabetical key list.
		cmd.Parameters.Append(Parameters.Empresa_AdSiMed)
		cmd.Parameters.Append(Parameters.Obra_AdSiMed)
		cmd.Parameters.Append(Parameters.Contrato_AdSiMed)
		cmd.Parameters.Append(Parameters.CodMed_AdSiMed)
		cmd.Parameters.Append(Parameters.InsMed__AdSiMed)
		cmd.Parameters.Append(Parameters.Prod_AdSiMed)
		cmd.Parameters.Append(Parameters.ContratoPl_AdSiMed)
		cmd.Parameters.Append(Parameters.ItemPl_AdSiMed)
		cmd.Parameters.Append(Parameters.Comp_AdSiMed)
		cmd.Parameters.Append(Parameters.InsumoPl_AdSiMed)
		cmd.Parameters.Append(Parameters.ItemContrato_AdSiMed)
		cmd.Parameters.Append(Parameters.NumAdContSi_AdSiMed)
		cmd.Parameters.Append(Parameters.NumAdiantVinc_AdSiMed)

		' CommandText starts as the declaration built from the thirteen parameters, and the DELETE
		' statement is appended with +=. Swapping the two assignments would discard the statement.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		return cmd
	End Function

	''' <summary>
	''' Fixed order of all seventeen columns, shared by insert and update. Adding a column means
	''' adding it here, in Parameters and in ColumnNames so the placeholder positions still match.
	''' </summary>
	private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_AdSiMed)
		cmd.Parameters.Append(Parameters.Obra_AdSiMed)
		cmd.Parameters.Append(Parameters.Contrato_AdSiMed)
		cmd.Parameters.Append(Parameters.CodMed_AdSiMed)
		cmd.Parameters.Append(Parameters.InsMed__AdSiMed)
		cmd.Parameters.Append(Parameters.Prod_AdSiMed)
		cmd.Parameters.Append(Parameters.ContratoPl_AdSiMed)
		cmd.Parameters.Append(Parameters.ItemPl_AdSiMed)
		cmd.Parameters.Append(Parameters.Comp_AdSiMed)
		cmd.Parameters.Append(Parameters.InsumoPl_AdSiMed)
		cmd.Parameters.Append(Parameters.ItemContrato_AdSiMed)
		cmd.Parameters.Append(Parameters.Valor_AdSiMed)
		cmd.Parameters.Append(Parameters.UsrAlt_AdSiMed)
		cmd.Parameters.Append(Parameters.DataAlt_AdSiMed)
		cmd.Parameters.Append(Parameters.NumAdContSi_AdSiMed)
		cmd.Parameters.Append(Parameters.NumAdiantVinc_AdSiMed)
		cmd.Parameters.Append(Parameters.ValorExcedente_AdSiMed)
	End Sub

	''' <summary>
	''' The thirteen key columns in alphabetical order, the same order as the arguments of
	''' LoadByPrimaryKey and Delete. Valor_AdSiMed, UsrAlt_AdSiMed, DataAlt_AdSiMed and
	''' ValorExcedente_AdSiMed are the only columns left out.
	''' </summary>
	Protected Overrides function GetPrimaryKeyFields() As String()
		Return New String() {"CodMed_AdSiMed", "Comp_AdSiMed", "ContratoPl_AdSiMed", "Contrato_AdSiMed", "Empresa_AdSiMed", "InsMed__AdSiMed", "InsumoPl_AdSiMed", "ItemContrato_AdSiMed", "ItemPl_AdSiMed", "NumAdContSi_AdSiMed", "NumAdiantVinc_AdSiMed", "Obra_AdSiMed", "Prod_AdSiMed"}
	End Function

	''' <summary>
	''' Goto the Nth element of the Table.
	''' </summary>
	''' <param name="Index">The Index position.</param>
	Public Sub Item(ByVal Index As Integer)
		' An Index at or past RowCount moves RowCount - 1 times from the first row, leaving
		' the cursor on the last row. With RowCount 3 and Index 5, two MoveNext calls leave
		' it on the last row.
		If Index >= Me.RowCount Then
			Me.Rewind ()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext ()
			Next
			Return
		End If

		' Zero or any negative Index goes to the first row. With RowCount 0, the branch above
		' already takes any Index of 0 or more: Rewind runs and the loop up to -2 makes no moves.
		If Index <= 0 Then
			Me.Rewind ()
			Return
		End If

		' Rewind followed by Index moves makes Index zero-based. Index 2 with RowCount 5 makes two
		' MoveNext calls and lands on the third row.
		Me.Rewind ()
		For i As Integer = 0 To Index - 1
			Me.MoveNext ()
		Next
	End Sub

	''' <summary>
	''' This method is not a typical method of DAL.
	''' 
	''' To work with this method you need to add a Reference
	''' (in your Visual Studio Project) to UAU.DAO.
	''' 
	''' When you instantiate this DAL within UAU.DAO the Joins
	''' become avaliable.
	''' </summary>
	Public Readonly Property Joins As JoinsProxy
		get
			' The proxy is created and handed to Query.SetJoins once. Later reads return the same
			' object, so joins added through it stay attached to this entity's query.
			if _joins is Nothing then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End if

			return _joins
		End Get
	End Property

	
	''' <summary>
	''' Runs the null checks and lets any exception propagate; the bare Throw rethrows the original
	''' exception with its stack trace intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objAdContSiMedInfo as AdContSiMedInfo)

		Try
			ValidaDadosNotNull(objAdContSiMedInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodMed_AdSiMed As Integer,ByVal Comp_AdSiMed As String,
 ByVal ContratoPl_AdSiMed As Integer,ByVal Contrato_AdSiMed As Integer,ByVal Empresa_AdSiMed As Short,
 ByVal InsMed__AdSiMed As String,ByVal InsumoPl_AdSiMed As String,ByVal ItemContrato_AdSiMed As Short,
 ByVal ItemPl_AdSiMed As String,ByVal NumAdContSi_AdSiMed As Integer,ByVal NumAdiantVinc_AdSiMed As Integer,
 ByVal Obra_AdSiMed As String,ByVal Prod_AdSiMed As Integer)

	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so one exception names them all
	''' rather than only the first. Only the six string columns and the date are checked; the
	''' integer and short columns are value types and always hold a number.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAdContSiMedInfo as AdContSiMedInfo)

		'Os campos abaixo nao poderao ser nulo. Portanto tem que validar , 
		'criar uma exception passando o nome do campo vazio
		Dim issue As String = ""

		Try

			' The strings are tested with Is Nothing, so an empty string passes this check.
			If objAdContSiMedInfo.Obra_AdSiMed Is Nothing Then
				issue &= "Obra_AdSiMed,"
			End If
			If objAdContSiMedInfo.InsMed__AdSiMed Is Nothing Then
				issue &= "InsMed__AdSiMed,"
			End If
			If objAdContSiMedInfo.ItemPl_AdSiMed Is Nothing Then
				issue &= "ItemPl_AdSiMed,"
			End If
			If objAdContSiMedInfo.Comp_AdSiMed Is Nothing Then
				issue &= "Comp_AdSiMed,"
			End If
			If objAdContSiMedInfo.InsumoPl_AdSiMed Is Nothing Then
				issue &= "InsumoPl_AdSiMed,"
			End If
			If objAdContSiMedInfo.UsrAlt_AdSiMed Is Nothing Then
				issue &= "UsrAlt_AdSiMed,"
			End If
			' A Date cannot be Nothing, so the unset case is tested by comparison with the value
			' CDate produces from the midnight time literal.
			If objAdContSiMedInfo.DataAlt_AdSiMed = CDate("#12:00:00 AM#") Then
				issue &= "DataAlt_AdSiMed,"
			End If


			'Verifica se os campos nao atenderam as regras de preenchimento
			If issue <> "" Then
				' The list keeps its trailing comma. With Obra_AdSiMed and UsrAlt_AdSiMed missing,
				' issue is "Obra_AdSiMed,UsrAlt_AdSiMed," and that string goes to the exception.
				Throw New ExceptionValoresInvalidos("" , issue)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies an info object into the loaded recordset. The matching row is overwritten if the key
	''' is found among the loaded rows; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAdContSiMedInfo as AdContSiMedInfo)

		Try

			ValidaDados(objAdContSiMedInfo)

			' With rows loaded, FindByPrimaryKey searches them for the info's key, and EOF
			' afterwards means no match, so a new row is added. When a match is found, the
			' assignments below overwrite the row the search moved to. With no rows loaded, the
			' search is skipped and a row is added directly.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objAdContSiMedInfo)
				If Me.DefaultView.EOF Then
	  ' ## FOI GERADO UM ADDNEW DA CAMADA SUPERIOR ##
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Sixteen columns are copied unconditionally; ValorExcedente_AdSiMed is the one column
			' whose null state is carried across separately.
			Me.Empresa_AdSiMed = objAdContSiMedInfo.Empresa_AdSiMed
			Me.Obra_AdSiMed = objAdContSiMedInfo.Obra_AdSiMed
			Me.Contrato_AdSiMed = objAdContSiMedInfo.Contrato_AdSiMed
			Me.CodMed_AdSiMed = objAdContSiMedInfo.CodMed_AdSiMed
			Me.InsMed__AdSiMed = objAdContSiMedInfo.InsMed__AdSiMed
			Me.Prod_AdSiMed = objAdContSiMedInfo.Prod_AdSiMed
			Me.ContratoPl_AdSiMed = objAdContSiMedInfo.ContratoPl_AdSiMed
			Me.ItemPl_AdSiMed = objAdContSiMedInfo.ItemPl_AdSiMed
			Me.Comp_AdSiMed = objAdContSiMedInfo.Comp_AdSiMed
			Me.InsumoPl_AdSiMed = objAdContSiMedInfo.InsumoPl_AdSiMed
			Me.ItemContrato_AdSiMed = objAdContSiMedInfo.ItemContrato_AdSiMed
			Me.Valor_AdSiMed = objAdContSiMedInfo.Valor_AdSiMed
			Me.UsrAlt_AdSiMed = objAdContSiMedInfo.UsrAlt_AdSiMed
			Me.DataAlt_AdSiMed = objAdContSiMedInfo.DataAlt_AdSiMed
			Me.NumAdContSi_AdSiMed = objAdContSiMedInfo.NumAdContSi_AdSiMed
			Me.NumAdiantVinc_AdSiMed = objAdContSiMedInfo.NumAdiantVinc_AdSiMed

			' A null ValorExcedente_AdSiMed on the info stays null on the row, instead of becoming
			' whatever value the info's typed property returns for a null column.
			If objAdContSiMedInfo.IsColumnNull(objAdContSiMedInfo.ColumnNames().ValorExcedente_AdSiMed) Then
				Me.SetColumnNull(objAdContSiMedInfo.ColumnNames().ValorExcedente_AdSiMed)
			Else
				Me.ValorExcedente_AdSiMed = objAdContSiMedInfo.ValorExcedente_AdSiMed
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation throws before the base Insert runs, so an info object missing a required field
	''' never reaches that call.
	''' </summary>
	Public Sub Insert(ByVal objAdContSiMedInfo as AdContSiMedInfo)
		Try

			ValidaDados(objAdContSiMedInfo)

  ' ## FOI GERADO UM INSERT DA CAMADA SUPERIOR ##
			MyBase.Insert(objAdContSiMedInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: required fields are checked before the base Alter receives the info
	''' object.
	''' </summary>
	Public Sub Alter(ByVal objAdContSiMedInfo as AdContSiMedInfo)
		' ##FOI GERADO UM UPDATE DA CAMADA SUPERIOR ##
		Try

			ValidaDados(objAdContSiMedInfo)

			MyBase.Alter(objAdContSiMedInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

 'EXCLUINDO
	Public Sub Delete(  ByVal CodMed_AdSiMed As Integer,ByVal Comp_AdSiMed As String,
 ByVal ContratoPl_AdSiMed As Integer,ByVal Contrato_AdSiMed As Integer,ByVal Empresa_AdSiMed As Short,
 ByVal InsMed__AdSiMed As String,ByVal InsumoPl_AdSiMed As String,ByVal ItemContrato_AdSiMed As Short,
 ByVal ItemPl_AdSiMed As String,ByVal NumAdContSi_AdSiMed As Integer,ByVal NumAdiantVinc_AdSiMed As Integer,
 ByVal Obra_AdSiMed As String,ByVal Prod_AdSiMed As Integer)

		Try

		ValidaDELETE(CodMed_AdSiMed, Comp_AdSiMed, 
 ContratoPl_AdSiMed, Contrato_AdSiMed, Empresa_AdSiMed, 
 InsMed__AdSiMed, InsumoPl_AdSiMed, ItemContrato_AdSiMed, 
 ItemPl_AdSiMed, NumAdContSi_AdSiMed, NumAdiantVinc_AdSiMed, 
 Obra_AdSiMed, Prod_AdSiMed)

			' Only the thirteen key fields are set; the other four stay at the new info object's
			' initial values, which suffices because the delete command matches on the key alone.
			Dim objAdContSiMedInfo as new AdContSiMedInfo
			objAdContSiMedInfo.Empresa_AdSiMed = Empresa_AdSiMed
			objAdContSiMedInfo.Obra_AdSiMed = Obra_AdSiMed
			objAdContSiMedInfo.Contrato_AdSiMed = Contrato_AdSiMed
			objAdContSiMedInfo.CodMed_AdSiMed = CodMed_AdSiMed
			objAdContSiMedInfo.InsMed__AdSiMed = InsMed__AdSiMed
			objAdContSiMedInfo.Prod_AdSiMed = Prod_AdSiMed
			objAdContSiMedInfo.ContratoPl_AdSiMed = ContratoPl_AdSiMed
			objAdContSiMedInfo.ItemPl_AdSiMed = ItemPl_AdSiMed
			objAdContSiMedInfo.Comp_AdSiMed = Comp_AdSiMed
			objAdContSiMedInfo.InsumoPl_AdSiMed = InsumoPl_AdSiMed
			objAdContSiMedInfo.ItemContrato_AdSiMed = ItemContrato_AdSiMed
			objAdContSiMedInfo.NumAdContSi_AdSiMed = NumAdContSi_AdSiMed
			objAdContSiMedInfo.NumAdiantVinc_AdSiMed = NumAdiantVinc_AdSiMed

 ' ## CHAMADA DO DELETE ##
	Delete(objAdContSiMedInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
 
	Public Sub Delete(ByVal objAdContSiMedInfo as AdContSiMedInfo)
		Dim objAdContSiMed As AdContSiMed = new AdContSiMed()

		Try

		ValidaDELETE(objAdContSiMedInfo.CodMed_AdSiMed, objAdContSiMedInfo.Comp_AdSiMed, 
 objAdContSiMedInfo.ContratoPl_AdSiMed, objAdContSiMedInfo.Contrato_AdSiMed, 
 objAdContSiMedInfo.Empresa_AdSiMed, objAdContSiMedInfo.InsMed__AdSiMed, 
 objAdContSiMedInfo.InsumoPl_AdSiMed, objAdContSiMedInfo.ItemContrato_AdSiMed, 
 objAdContSiMedInfo.ItemPl_AdSiMed, objAdContSiMedInfo.NumAdContSi_AdSiMed, 
 objAdContSiMedInfo.NumAdiantVinc_AdSiMed, objAdContSiMedInfo.Obra_AdSiMed, 
 objAdContSiMedInfo.Prod_AdSiMed)

 ' ## FOI GERADO UM DELETE DA CLASSE SUPERIOR ##
			MyBase.Delete(objAdContSiMedInfo)

			' After the base Delete, the row is also removed from the local recordset when rows
			' are loaded. Callers iterating the recordset then no longer see it.
			If Me.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and are
				' restored at the end, so the caller's place in the recordset survives the
				' removal.
				Me.ArmazenarPosicaoEFiltro()

				' A fresh info object holding only the thirteen key fields drives the search.
				Dim objInfo as new AdContSiMedInfo
  ' ## CHAVE PRIMARIA DO MODELO ##
				objInfo.Empresa_AdSiMed = objAdContSiMedInfo.Empresa_AdSiMed
				objInfo.Obra_AdSiMed = objAdContSiMedInfo.Obra_AdSiMed
				objInfo.Contrato_AdSiMed = objAdContSiMedInfo.Contrato_AdSiMed
				objInfo.CodMed_AdSiMed = objAdContSiMedInfo.CodMed_AdSiMed
				objInfo.InsMed__AdSiMed = objAdContSiMedInfo.InsMed__AdSiMed
				objInfo.Prod_AdSiMed = objAdContSiMedInfo.Prod_AdSiMed
				objInfo.ContratoPl_AdSiMed = objAdContSiMedInfo.ContratoPl_AdSiMed
				objInfo.ItemPl_AdSiMed = objAdContSiMedInfo.ItemPl_AdSiMed
				objInfo.Comp_AdSiMed = objAdContSiMedInfo.Comp_AdSiMed
				objInfo.InsumoPl_AdSiMed = objAdContSiMedInfo.InsumoPl_AdSiMed
				objInfo.ItemContrato_AdSiMed = objAdContSiMedInfo.ItemContrato_AdSiMed
				objInfo.NumAdContSi_AdSiMed = objAdContSiMedInfo.NumAdContSi_AdSiMed
				objInfo.NumAdiantVinc_AdSiMed = objAdContSiMedInfo.NumAdiantVinc_AdSiMed

				Me.FindByPrimaryKey(objInfo)
				If Not Me.DefaultView.EOF Then
					' Both calls use adAffectCurrent, so only the row found by the search is
					' deleted and accepted; other pending changes in the recordset are left as
					' they are.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs only inside the loaded-rows branch, pairing with the save above. When the
				' key was not found, the recordset is unchanged apart from the cursor, which this
				' puts back.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new info object, the reverse direction of AddNew(info).
	''' </summary>
	Public Function GetInfoData() As AdContSiMedInfo

		Dim objAdContSiMedInfo as new AdContSiMedInfo()

		' With no current row, BOF or EOF is true, as in an empty recordset, so this block is
		' skipped. The caller then gets an info object holding only default values, with no
		' error raised.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

			objAdContSiMedInfo.Empresa_AdSiMed = Empresa_AdSiMed
			objAdContSiMedInfo.Obra_AdSiMed = Obra_AdSiMed
			objAdContSiMedInfo.Contrato_AdSiMed = Contrato_AdSiMed
			objAdContSiMedInfo.CodMed_AdSiMed = CodMed_AdSiMed
			objAdContSiMedInfo.InsMed__AdSiMed = InsMed__AdSiMed
			objAdContSiMedInfo.Prod_AdSiMed = Prod_AdSiMed
			objAdContSiMedInfo.ContratoPl_AdSiMed = ContratoPl_AdSiMed
			objAdContSiMedInfo.ItemPl_AdSiMed = ItemPl_AdSiMed
			objAdContSiMedInfo.Comp_AdSiMed = Comp_AdSiMed
			objAdContSiMedInfo.InsumoPl_AdSiMed = InsumoPl_AdSiMed
			objAdContSiMedInfo.ItemContrato_AdSiMed = ItemContrato_AdSiMed
			objAdContSiMedInfo.Valor_AdSiMed = Valor_AdSiMed
			objAdContSiMedInfo.UsrAlt_AdSiMed = UsrAlt_AdSiMed
			objAdContSiMedInfo.DataAlt_AdSiMed = DataAlt_AdSiMed
			objAdContSiMedInfo.NumAdContSi_AdSiMed = NumAdContSi_AdSiMed
			objAdContSiMedInfo.NumAdiantVinc_AdSiMed = NumAdiantVinc_AdSiMed

			' ValorExcedente_AdSiMed is the only column checked for null here. When it is null,
			' the info keeps its initial value for that field, mirroring the null handling in
			' AddNew.
			If Not Me.IsColumnNull("ValorExcedente_AdSiMed") Then
				objAdContSiMedInfo.ValorExcedente_AdSiMed = ValorExcedente_AdSiMed
			End If

		End If
		Return objAdContSiMedInfo
	End Function
End Class
