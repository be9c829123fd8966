' Maps rows of the ItensNotaFiscalEnt table onto a typed entity that builds on SqlClientEntity.
' Typed and string properties read and write the fields of the current row. The INSERT, UPDATE and
' DELETE commands are built from one shared list of column parameters. Queries are assembled
' through nested helpers: Where, Aggregate and Joins are each created on first use and register
' their conditions or columns with the entity's Query. The TearOff helpers add a new entry on
' every read, while the cached properties keep the first one. AddNew, Insert and Alter all
' validate an Info object first, and Delete removes a row both from the database and from the
' loaded rows.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB
#End Region

''' <summary>
''' Base for ItensNotaFiscalEnt, bound to the ItensNotaFiscalEnt table with a three-column key
''' of company, item and invoice number.
''' </summary>
Public MustInherit Class _ItensNotaFiscalEnt
	Inherits SqlClientEntity

#Region "Where Clause"
   ''' <summary>
   ''' Builds WHERE conditions for the next load. Each column property adds one equality condition
   ''' to the entity's query.
   ''' </summary>
   <ComVisible(False)>
   Public Class WhereClause

       ''' <summary>
       ''' Keeps the owning entity so that each condition property can reach its Query and
       ''' QuerySource. Passing Nothing here would make every later property read throw on the first
       ''' dereference of _entity.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           ' This is the only link to the entity. Conditions are never stored in the clause
           ' itself; they go into the entity's Query, so two WhereClause objects over one entity
           ' would feed the same query.
           Me._entity = entity
       End Sub

	''' <summary>
	''' Created on first use and kept for the life of this clause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' The TearOff holds no per-column state, so sharing one instance does not change how
			' many conditions are added. Every read through it still registers a new condition.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			' The same TearOffWhereParameter comes back on every call until the clause object
			' itself is discarded.
			Return _tearOff
		End Get
	End Property

	#Region "TearOff's"
	''' <summary>
	''' Every property read here creates and registers a new condition. Reading the same column
	''' twice adds two conditions; use this to put more than one condition on one column.
	''' </summary>
	<ComVisible(False)>
	Public class TearOffWhereParameter

		''' <summary>
		''' The clause is kept only to reach _clause._entity. The nested class may read that private
		''' field because it is declared inside WhereClause.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Each read builds a fresh parameter from Parameters.EmpresaNfe_infe, and that property
		''' creates a new ADODB parameter on each call. Two reads therefore give two independent
		''' conditions, and both are registered.
		''' </summary>
		Public ReadOnly Property EmpresaNfe_infe() As WhereParameter
			Get
				' The operand starts as Equal. The returned parameter is the one registered,
				' so changes made to it show up in the query.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNfe_infe, Parameters.EmpresaNfe_infe, WhereParameter.Operand.Equal)
				' QuerySource is passed with the condition. It names the table
				' "ItensNotaFiscalEnt", set in the constructor, so the condition is tagged with
				' this entity's table.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The caller gets the same object that sits in the query, so any change to it
				' later is what the query uses.
				Return where
			End Get
		End Property

		''' <summary>
		''' Same steps as EmpresaNfe_infe, for the second key column, whose parameter is declared
		''' SmallInt.
		''' </summary>
		Public ReadOnly Property Item_Infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_Infe, Parameters.Item_Infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Valor_Infe is a Double column declared with precision 18 and scale 6. An Equal
		''' comparison on a Double compares the exact stored value.
		''' </summary>
		Public ReadOnly Property Valor_Infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Infe, Parameters.Valor_Infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Num_infe is the third key column and the only key declared as Int rather than SmallInt.
		''' </summary>
		Public ReadOnly Property Num_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_infe, Parameters.Num_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NumServ_infe is a text column limited to 10 characters by its parameter.
		''' </summary>
		Public ReadOnly Property NumServ_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumServ_infe, Parameters.NumServ_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' DescrServ_infe is declared with a limit of 1000 characters, the widest text parameter in
		''' this entity.
		''' </summary>
		Public ReadOnly Property DescrServ_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrServ_infe, Parameters.DescrServ_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_infe, Parameters.Unid_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Quantity condition. The parameter is a Double with the same precision and scale as the
		''' other amount columns.
		''' </summary>
		Public ReadOnly Property Qtde_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_infe, Parameters.Qtde_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValUnit_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValUnit_infe, Parameters.ValUnit_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The tax-calculation flag uses a TinyInt parameter, so compare values go in as bytes.
		''' </summary>
		Public ReadOnly Property CalcImposto_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CalcImposto_infe, Parameters.CalcImposto_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CFOP_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CFOP_infe, Parameters.CFOP_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Tipo_infe is the column that ValidaDadosNotNull requires. A condition on it works like
		''' any other.
		''' </summary>
		Public ReadOnly Property Tipo_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_infe, Parameters.Tipo_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTPis_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTPis_infe, Parameters.NumSTPis_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTCofins_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTCofins_infe, Parameters.NumSTCofins_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The six credit columns from here to ValCofinsCredito_infe follow the same pattern, with
		''' Double parameters.
		''' </summary>
		Public ReadOnly Property ValBasePisCredito_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBasePisCredito_infe, Parameters.ValBasePisCredito_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The rate columns use scale 15 instead of 6, so Equal on them compares more decimal
		''' places.
		''' </summary>
		Public ReadOnly Property PorcPisCredito_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcPisCredito_infe, Parameters.PorcPisCredito_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPisCredito_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPisCredito_infe, Parameters.ValPisCredito_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsCredito_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCofinsCredito_infe, Parameters.ValBaseCofinsCredito_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCofinsCredito_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCofinsCredito_infe, Parameters.PorcCofinsCredito_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCofinsCredito_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCofinsCredito_infe, Parameters.ValCofinsCredito_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaturezaCredito_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NaturezaCredito_infe, Parameters.NaturezaCredito_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property STPis_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.STPis_infe, Parameters.STPis_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property STCofins_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.STCofins_infe, Parameters.STCofins_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NumApi_infe, NumMscPlc_infe and AnoPlc_infe are declared SmallInt, like the first two
		''' key columns.
		''' </summary>
		Public ReadOnly Property NumApi_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApi_infe, Parameters.NumApi_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMscPlc_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMscPlc_infe, Parameters.NumMscPlc_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AnoPlc_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AnoPlc_infe, Parameters.AnoPlc_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Last of the 27 column conditions. ContaPlc_infe is a text column of up to 25 characters.
		''' </summary>
		Public ReadOnly Property ContaPlc_infe() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaPlc_infe, Parameters.ContaPlc_infe, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Back reference only. It is set once in the constructor and never replaced.
		''' </summary>
		Private _clause as WhereClause
	End Class
	#End Region	

	''' <summary>
	''' Caches the first condition for the column. Later reads return it instead of adding
	''' another, so one column gets one condition through these properties.
	''' </summary>
	Public ReadOnly Property EmpresaNfe_infe() As WhereParameter 
		Get
			' Nothing means no condition has been handed out since construction or since the last
			' WhereClauseReset. The next read then registers a fresh condition in the query.
			If _EmpresaNfe_infe_W Is Nothing Then
				_EmpresaNfe_infe_W = TearOff.EmpresaNfe_infe
			End If
			' From the second read on, this returns the cached object, so settings made through
			' several reads all land on one condition.
			Return _EmpresaNfe_infe_W
		End Get
	End Property

	''' <summary>
	''' Caching here means that setting Where.Item_Infe twice changes one condition rather than
	''' adding a second.
	''' </summary>
	Public ReadOnly Property Item_Infe() As WhereParameter 
		Get
			If _Item_Infe_W Is Nothing Then
				_Item_Infe_W = TearOff.Item_Infe
			End If
			Return _Item_Infe_W
		End Get
	End Property

	Public ReadOnly Property Valor_Infe() As WhereParameter 
		Get
			If _Valor_Infe_W Is Nothing Then
				_Valor_Infe_W = TearOff.Valor_Infe
			End If
			Return _Valor_Infe_W
		End Get
	End Property

	''' <summary>
	''' The key columns are cached in the same way. To match two values of Num_infe, go through
	''' TearOff.Num_infe instead.
	''' </summary>
	Public ReadOnly Property Num_infe() As WhereParameter 
		Get
			If _Num_infe_W Is Nothing Then
				_Num_infe_W = TearOff.Num_infe
			End If
			Return _Num_infe_W
		End Get
	End Property

	Public ReadOnly Property NumServ_infe() As WhereParameter 
		Get
			If _NumServ_infe_W Is Nothing Then
				_NumServ_infe_W = TearOff.NumServ_infe
			End If
			Return _NumServ_infe_W
		End Get
	End Property

	Public ReadOnly Property DescrServ_infe() As WhereParameter 
		Get
			If _DescrServ_infe_W Is Nothing Then
				_DescrServ_infe_W = TearOff.DescrServ_infe
			End If
			Return _DescrServ_infe_W
		End Get
	End Property

	Public ReadOnly Property Unid_infe() As WhereParameter 
		Get
			If _Unid_infe_W Is Nothing Then
				_Unid_infe_W = TearOff.Unid_infe
			End If
			Return _Unid_infe_W
		End Get
	End Property

	Public ReadOnly Property Qtde_infe() As WhereParameter 
		Get
			If _Qtde_infe_W Is Nothing Then
				_Qtde_infe_W = TearOff.Qtde_infe
			End If
			Return _Qtde_infe_W
		End Get
	End Property

	Public ReadOnly Property ValUnit_infe() As WhereParameter 
		Get
			If _ValUnit_infe_W Is Nothing Then
				_ValUnit_infe_W = TearOff.ValUnit_infe
			End If
			Return _ValUnit_infe_W
		End Get
	End Property

	Public ReadOnly Property CalcImposto_infe() As WhereParameter 
		Get
			If _CalcImposto_infe_W Is Nothing Then
				_CalcImposto_infe_W = TearOff.CalcImposto_infe
			End If
			Return _CalcImposto_infe_W
		End Get
	End Property

	Public ReadOnly Property CFOP_infe() As WhereParameter 
		Get
			If _CFOP_infe_W Is Nothing Then
				_CFOP_infe_W = TearOff.CFOP_infe
			End If
			Return _CFOP_infe_W
		End Get
	End Property

	''' <summary>
	''' Once cached, the Tipo_infe condition stays in the query until WhereClauseReset flushes it.
	''' </summary>
	Public ReadOnly Property Tipo_infe() As WhereParameter 
		Get
			If _Tipo_infe_W Is Nothing Then
				_Tipo_infe_W = TearOff.Tipo_infe
			End If
			Return _Tipo_infe_W
		End Get
	End Property

	Public ReadOnly Property NumSTPis_infe() As WhereParameter 
		Get
			If _NumSTPis_infe_W Is Nothing Then
				_NumSTPis_infe_W = TearOff.NumSTPis_infe
			End If
			Return _NumSTPis_infe_W
		End Get
	End Property

	Public ReadOnly Property NumSTCofins_infe() As WhereParameter 
		Get
			If _NumSTCofins_infe_W Is Nothing Then
				_NumSTCofins_infe_W = TearOff.NumSTCofins_infe
			End If
			Return _NumSTCofins_infe_W
		End Get
	End Property

	Public ReadOnly Property ValBasePisCredito_infe() As WhereParameter 
		Get
			If _ValBasePisCredito_infe_W Is Nothing Then
				_ValBasePisCredito_infe_W = TearOff.ValBasePisCredito_infe
			End If
			Return _ValBasePisCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property PorcPisCredito_infe() As WhereParameter 
		Get
			If _PorcPisCredito_infe_W Is Nothing Then
				_PorcPisCredito_infe_W = TearOff.PorcPisCredito_infe
			End If
			Return _PorcPisCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property ValPisCredito_infe() As WhereParameter 
		Get
			If _ValPisCredito_infe_W Is Nothing Then
				_ValPisCredito_infe_W = TearOff.ValPisCredito_infe
			End If
			Return _ValPisCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property ValBaseCofinsCredito_infe() As WhereParameter 
		Get
			If _ValBaseCofinsCredito_infe_W Is Nothing Then
				_ValBaseCofinsCredito_infe_W = TearOff.ValBaseCofinsCredito_infe
			End If
			Return _ValBaseCofinsCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property PorcCofinsCredito_infe() As WhereParameter 
		Get
			If _PorcCofinsCredito_infe_W Is Nothing Then
				_PorcCofinsCredito_infe_W = TearOff.PorcCofinsCredito_infe
			End If
			Return _PorcCofinsCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property ValCofinsCredito_infe() As WhereParameter 
		Get
			If _ValCofinsCredito_infe_W Is Nothing Then
				_ValCofinsCredito_infe_W = TearOff.ValCofinsCredito_infe
			End If
			Return _ValCofinsCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property NaturezaCredito_infe() As WhereParameter 
		Get
			If _NaturezaCredito_infe_W Is Nothing Then
				_NaturezaCredito_infe_W = TearOff.NaturezaCredito_infe
			End If
			Return _NaturezaCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property STPis_infe() As WhereParameter 
		Get
			If _STPis_infe_W Is Nothing Then
				_STPis_infe_W = TearOff.STPis_infe
			End If
			Return _STPis_infe_W
		End Get
	End Property

	Public ReadOnly Property STCofins_infe() As WhereParameter 
		Get
			If _STCofins_infe_W Is Nothing Then
				_STCofins_infe_W = TearOff.STCofins_infe
			End If
			Return _STCofins_infe_W
		End Get
	End Property

	Public ReadOnly Property NumApi_infe() As WhereParameter 
		Get
			If _NumApi_infe_W Is Nothing Then
				_NumApi_infe_W = TearOff.NumApi_infe
			End If
			Return _NumApi_infe_W
		End Get
	End Property

	Public ReadOnly Property NumMscPlc_infe() As WhereParameter 
		Get
			If _NumMscPlc_infe_W Is Nothing Then
				_NumMscPlc_infe_W = TearOff.NumMscPlc_infe
			End If
			Return _NumMscPlc_infe_W
		End Get
	End Property

	Public ReadOnly Property AnoPlc_infe() As WhereParameter 
		Get
			If _AnoPlc_infe_W Is Nothing Then
				_AnoPlc_infe_W = TearOff.AnoPlc_infe
			End If
			Return _AnoPlc_infe_W
		End Get
	End Property

	Public ReadOnly Property ContaPlc_infe() As WhereParameter 
		Get
			If _ContaPlc_infe_W Is Nothing Then
				_ContaPlc_infe_W = TearOff.ContaPlc_infe
			End If
			Return _ContaPlc_infe_W
		End Get
	End Property

	''' <summary>
	''' There is one cache slot per column, each Nothing until its first read. Both this list and
	''' the reset list must have an entry for every column property above.
	''' </summary>
	Private _EmpresaNfe_infe_W As WhereParameter = Nothing
	Private _Item_Infe_W As WhereParameter = Nothing
	Private _Valor_Infe_W As WhereParameter = Nothing
	Private _Num_infe_W As WhereParameter = Nothing
	Private _NumServ_infe_W As WhereParameter = Nothing
	Private _DescrServ_infe_W As WhereParameter = Nothing
	Private _Unid_infe_W As WhereParameter = Nothing
	Private _Qtde_infe_W As WhereParameter = Nothing
	Private _ValUnit_infe_W As WhereParameter = Nothing
	Private _CalcImposto_infe_W As WhereParameter = Nothing
	Private _CFOP_infe_W As WhereParameter = Nothing
	Private _Tipo_infe_W As WhereParameter = Nothing
	Private _NumSTPis_infe_W As WhereParameter = Nothing
	Private _NumSTCofins_infe_W As WhereParameter = Nothing
	Private _ValBasePisCredito_infe_W As WhereParameter = Nothing
	Private _PorcPisCredito_infe_W As WhereParameter = Nothing
	Private _ValPisCredito_infe_W As WhereParameter = Nothing
	Private _ValBaseCofinsCredito_infe_W As WhereParameter = Nothing
	Private _PorcCofinsCredito_infe_W As WhereParameter = Nothing
	Private _ValCofinsCredito_infe_W As WhereParameter = Nothing
	Private _NaturezaCredito_infe_W As WhereParameter = Nothing
	Private _STPis_infe_W As WhereParameter = Nothing
	Private _STCofins_infe_W As WhereParameter = Nothing
	Private _NumApi_infe_W As WhereParameter = Nothing
	Private _NumMscPlc_infe_W As WhereParameter = Nothing
	Private _AnoPlc_infe_W As WhereParameter = Nothing
	Private _ContaPlc_infe_W As WhereParameter = Nothing

	''' <summary>
	''' Clears both the cached conditions and the query's WHERE list. Without the flush the old
	''' conditions would stay in the query even though the caches are empty.
	''' </summary>
	Public Sub WhereClauseReset()

	' Clearing each cache sends the next property read back to TearOff, which registers a new
	' condition.
	_EmpresaNfe_infe_W = Nothing
	_Item_Infe_W = Nothing
	_Valor_Infe_W = Nothing
	_Num_infe_W = Nothing
	_NumServ_infe_W = Nothing
	_DescrServ_infe_W = Nothing
	_Unid_infe_W = Nothing
	_Qtde_infe_W = Nothing
	_ValUnit_infe_W = Nothing
	_CalcImposto_infe_W = Nothing
	_CFOP_infe_W = Nothing
	_Tipo_infe_W = Nothing
	_NumSTPis_infe_W = Nothing
	_NumSTCofins_infe_W = Nothing
	_ValBasePisCredito_infe_W = Nothing
	_PorcPisCredito_infe_W = Nothing
	_ValPisCredito_infe_W = Nothing
	_ValBaseCofinsCredito_infe_W = Nothing
	_PorcCofinsCredito_infe_W = Nothing
	_ValCofinsCredito_infe_W = Nothing
	_NaturezaCredito_infe_W = Nothing
	_STPis_infe_W = Nothing
	_STCofins_infe_W = Nothing
	_NumApi_infe_W = Nothing
	_NumMscPlc_infe_W = Nothing
	_AnoPlc_infe_W = Nothing
	' After the last cache is cleared, none of the 27 properties can return a condition from
	' before the reset.
	_ContaPlc_infe_W = Nothing
		' The query is flushed after the caches are cleared. Without it, the old conditions would
		' still reach the query while the properties handed out new ones alongside them.
		Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' This is the entity passed to the constructor. The nested TearOff reads it to reach Query and
	''' QuerySource.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' Created lazily by the TearOff property and kept by WhereReset as well, since the reset
	''' clears only the caches and the query.
	''' </summary>
	Private _tearOff As TearOffWhereParameter
   End Class


   ''' <summary>
   ''' One WhereClause per entity, created on first use.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
       Get
           ' A single clause per entity means its caches match the one Query they write into.
           If _whereClause Is Nothing Then
               _whereClause = New WhereClause(Me)
           End If
           ' Every caller gets the same WhereClause, so condition caches are shared across all
           ' code that uses this entity object.
           Return _whereClause
       End Get
   End Property

   ''' <summary>
   ''' Stays Nothing until Where is first read. Entities that never filter never create a clause.
   ''' </summary>
   Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
   ''' <summary>
   ''' Same pattern as WhereClause, but for aggregate columns added to the query.
   ''' </summary>
   <ComVisible(False)>
   Public Class AggregateClause

       ''' <summary>
       ''' Keeps the entity so the aggregate properties can reach its Query.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			' Lazy creation, as in WhereClause. The TearOff keeps no per-column state of its own.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Every read adds another aggregate for the column; the AggregateClause properties below
	''' cache the first one.
	''' </summary>
	<ComVisible(False)>
	Public Class TearOffAggregateParameter

		''' <summary>
		''' Kept only so that the properties can reach _clause._entity.Query.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property EmpresaNfe_infe() As AggregateParameter
			Get
				' Only the column name and a fresh parameter are passed. No operand is given,
				' unlike the WHERE conditions.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNfe_infe, Parameters.EmpresaNfe_infe)
				' AddAggregateParameter takes no QuerySource argument, unlike AddWhereParemeter in
				' the WHERE path.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The returned object is the one registered, so later changes to it are seen by
				' the query.
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_Infe() As AggregateParameter
			Get
				' Same steps for the Item_Infe key column. A second read adds a second aggregate
				' entry for it.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_Infe, Parameters.Item_Infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_Infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Infe, Parameters.Valor_Infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_infe, Parameters.Num_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumServ_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumServ_infe, Parameters.NumServ_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescrServ_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrServ_infe, Parameters.DescrServ_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_infe, Parameters.Unid_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_infe() As AggregateParameter
			Get
				' An aggregate over the quantity column uses the Double parameter declared for it.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_infe, Parameters.Qtde_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValUnit_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValUnit_infe, Parameters.ValUnit_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalcImposto_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalcImposto_infe, Parameters.CalcImposto_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CFOP_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CFOP_infe, Parameters.CFOP_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_infe() As AggregateParameter
			Get
				' Tipo_infe is a text column, so an aggregate over it works on strings.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_infe, Parameters.Tipo_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTPis_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTPis_infe, Parameters.NumSTPis_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTCofins_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTCofins_infe, Parameters.NumSTCofins_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBasePisCredito_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBasePisCredito_infe, Parameters.ValBasePisCredito_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcPisCredito_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcPisCredito_infe, Parameters.PorcPisCredito_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPisCredito_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPisCredito_infe, Parameters.ValPisCredito_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsCredito_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCofinsCredito_infe, Parameters.ValBaseCofinsCredito_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCofinsCredito_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCofinsCredito_infe, Parameters.PorcCofinsCredito_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCofinsCredito_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCofinsCredito_infe, Parameters.ValCofinsCredito_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaturezaCredito_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaCredito_infe, Parameters.NaturezaCredito_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property STPis_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.STPis_infe, Parameters.STPis_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property STCofins_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.STCofins_infe, Parameters.STCofins_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumApi_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApi_infe, Parameters.NumApi_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMscPlc_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMscPlc_infe, Parameters.NumMscPlc_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AnoPlc_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AnoPlc_infe, Parameters.AnoPlc_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContaPlc_infe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaPlc_infe, Parameters.ContaPlc_infe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				' Last of the 27 aggregate properties, one for each column in ColumnNames.
				Return where
			End Get
		End Property


		''' <summary>
		''' Link to the owning clause. Aggregates themselves live in the entity's Query.
		''' </summary>
		Private _clause as AggregateClause
	End Class

	''' <summary>
	''' Cached so repeated reads refer to one aggregate for the column.
	''' </summary>
	Public ReadOnly Property EmpresaNfe_infe() As AggregateParameter 
		Get
			' Nothing until the first read or after AggregateClauseReset. Only then is a new
			' aggregate registered.
			If _EmpresaNfe_infe_W Is Nothing Then
				_EmpresaNfe_infe_W = TearOff.EmpresaNfe_infe
			End If
			' Repeated reads return this one object, so the query holds one aggregate for the
			' column from this path.
			Return _EmpresaNfe_infe_W
		End Get
	End Property

	Public ReadOnly Property Item_Infe() As AggregateParameter 
		Get
			If _Item_Infe_W Is Nothing Then
				_Item_Infe_W = TearOff.Item_Infe
			End If
			Return _Item_Infe_W
		End Get
	End Property

	''' <summary>
	''' Reading Aggregate.Valor_Infe twice gives the same object. Use TearOff.Valor_Infe to get two
	''' aggregates over one column.
	''' </summary>
	Public ReadOnly Property Valor_Infe() As AggregateParameter 
		Get
			If _Valor_Infe_W Is Nothing Then
				_Valor_Infe_W = TearOff.Valor_Infe
			End If
			Return _Valor_Infe_W
		End Get
	End Property

	Public ReadOnly Property Num_infe() As AggregateParameter 
		Get
			If _Num_infe_W Is Nothing Then
				_Num_infe_W = TearOff.Num_infe
			End If
			Return _Num_infe_W
		End Get
	End Property

	Public ReadOnly Property NumServ_infe() As AggregateParameter 
		Get
			If _NumServ_infe_W Is Nothing Then
				_NumServ_infe_W = TearOff.NumServ_infe
			End If
			Return _NumServ_infe_W
		End Get
	End Property

	Public ReadOnly Property DescrServ_infe() As AggregateParameter 
		Get
			If _DescrServ_infe_W Is Nothing Then
				_DescrServ_infe_W = TearOff.DescrServ_infe
			End If
			Return _DescrServ_infe_W
		End Get
	End Property

	Public ReadOnly Property Unid_infe() As AggregateParameter 
		Get
			If _Unid_infe_W Is Nothing Then
				_Unid_infe_W = TearOff.Unid_infe
			End If
			Return _Unid_infe_W
		End Get
	End Property

	Public ReadOnly Property Qtde_infe() As AggregateParameter 
		Get
			If _Qtde_infe_W Is Nothing Then
				_Qtde_infe_W = TearOff.Qtde_infe
			End If
			Return _Qtde_infe_W
		End Get
	End Property

	Public ReadOnly Property ValUnit_infe() As AggregateParameter 
		Get
			If _ValUnit_infe_W Is Nothing Then
				_ValUnit_infe_W = TearOff.ValUnit_infe
			End If
			Return _ValUnit_infe_W
		End Get
	End Property

	Public ReadOnly Property CalcImposto_infe() As AggregateParameter 
		Get
			If _CalcImposto_infe_W Is Nothing Then
				_CalcImposto_infe_W = TearOff.CalcImposto_infe
			End If
			Return _CalcImposto_infe_W
		End Get
	End Property

	Public ReadOnly Property CFOP_infe() As AggregateParameter 
		Get
			If _CFOP_infe_W Is Nothing Then
				_CFOP_infe_W = TearOff.CFOP_infe
			End If
			Return _CFOP_infe_W
		End Get
	End Property

	Public ReadOnly Property Tipo_infe() As AggregateParameter 
		Get
			If _Tipo_infe_W Is Nothing Then
				_Tipo_infe_W = TearOff.Tipo_infe
			End If
			Return _Tipo_infe_W
		End Get
	End Property

	Public ReadOnly Property NumSTPis_infe() As AggregateParameter 
		Get
			If _NumSTPis_infe_W Is Nothing Then
				_NumSTPis_infe_W = TearOff.NumSTPis_infe
			End If
			Return _NumSTPis_infe_W
		End Get
	End Property

	Public ReadOnly Property NumSTCofins_infe() As AggregateParameter 
		Get
			If _NumSTCofins_infe_W Is Nothing Then
				_NumSTCofins_infe_W = TearOff.NumSTCofins_infe
			End If
			Return _NumSTCofins_infe_W
		End Get
	End Property

	Public ReadOnly Property ValBasePisCredito_infe() As AggregateParameter 
		Get
			If _ValBasePisCredito_infe_W Is Nothing Then
				_ValBasePisCredito_infe_W = TearOff.ValBasePisCredito_infe
			End If
			Return _ValBasePisCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property PorcPisCredito_infe() As AggregateParameter 
		Get
			If _PorcPisCredito_infe_W Is Nothing Then
				_PorcPisCredito_infe_W = TearOff.PorcPisCredito_infe
			End If
			Return _PorcPisCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property ValPisCredito_infe() As AggregateParameter 
		Get
			If _ValPisCredito_infe_W Is Nothing Then
				_ValPisCredito_infe_W = TearOff.ValPisCredito_infe
			End If
			Return _ValPisCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property ValBaseCofinsCredito_infe() As AggregateParameter 
		Get
			If _ValBaseCofinsCredito_infe_W Is Nothing Then
				_ValBaseCofinsCredito_infe_W = TearOff.ValBaseCofinsCredito_infe
			End If
			Return _ValBaseCofinsCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property PorcCofinsCredito_infe() As AggregateParameter 
		Get
			If _PorcCofinsCredito_infe_W Is Nothing Then
				_PorcCofinsCredito_infe_W = TearOff.PorcCofinsCredito_infe
			End If
			Return _PorcCofinsCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property ValCofinsCredito_infe() As AggregateParameter 
		Get
			If _ValCofinsCredito_infe_W Is Nothing Then
				_ValCofinsCredito_infe_W = TearOff.ValCofinsCredito_infe
			End If
			Return _ValCofinsCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property NaturezaCredito_infe() As AggregateParameter 
		Get
			If _NaturezaCredito_infe_W Is Nothing Then
				_NaturezaCredito_infe_W = TearOff.NaturezaCredito_infe
			End If
			Return _NaturezaCredito_infe_W
		End Get
	End Property

	Public ReadOnly Property STPis_infe() As AggregateParameter 
		Get
			If _STPis_infe_W Is Nothing Then
				_STPis_infe_W = TearOff.STPis_infe
			End If
			Return _STPis_infe_W
		End Get
	End Property

	Public ReadOnly Property STCofins_infe() As AggregateParameter 
		Get
			If _STCofins_infe_W Is Nothing Then
				_STCofins_infe_W = TearOff.STCofins_infe
			End If
			Return _STCofins_infe_W
		End Get
	End Property

	Public ReadOnly Property NumApi_infe() As AggregateParameter 
		Get
			If _NumApi_infe_W Is Nothing Then
				_NumApi_infe_W = TearOff.NumApi_infe
			End If
			Return _NumApi_infe_W
		End Get
	End Property

	Public ReadOnly Property NumMscPlc_infe() As AggregateParameter 
		Get
			If _NumMscPlc_infe_W Is Nothing Then
				_NumMscPlc_infe_W = TearOff.NumMscPlc_infe
			End If
			Return _NumMscPlc_infe_W
		End Get
	End Property

	Public ReadOnly Property AnoPlc_infe() As AggregateParameter 
		Get
			If _AnoPlc_infe_W Is Nothing Then
				_AnoPlc_infe_W = TearOff.AnoPlc_infe
			End If
			Return _AnoPlc_infe_W
		End Get
	End Property

	Public ReadOnly Property ContaPlc_infe() As AggregateParameter 
		Get
			If _ContaPlc_infe_W Is Nothing Then
				_ContaPlc_infe_W = TearOff.ContaPlc_infe
			End If
			Return _ContaPlc_infe_W
		End Get
	End Property

	''' <summary>
	''' One cache per column, reset together in AggregateClauseReset. The two lists must stay
	''' matched with the properties.
	''' </summary>
	Private _EmpresaNfe_infe_W As AggregateParameter = Nothing
	Private _Item_Infe_W As AggregateParameter = Nothing
	Private _Valor_Infe_W As AggregateParameter = Nothing
	Private _Num_infe_W As AggregateParameter = Nothing
	Private _NumServ_infe_W As AggregateParameter = Nothing
	Private _DescrServ_infe_W As AggregateParameter = Nothing
	Private _Unid_infe_W As AggregateParameter = Nothing
	Private _Qtde_infe_W As AggregateParameter = Nothing
	Private _ValUnit_infe_W As AggregateParameter = Nothing
	Private _CalcImposto_infe_W As AggregateParameter = Nothing
	Private _CFOP_infe_W As AggregateParameter = Nothing
	Private _Tipo_infe_W As AggregateParameter = Nothing
	Private _NumSTPis_infe_W As AggregateParameter = Nothing
	Private _NumSTCofins_infe_W As AggregateParameter = Nothing
	Private _ValBasePisCredito_infe_W As AggregateParameter = Nothing
	Private _PorcPisCredito_infe_W As AggregateParameter = Nothing
	Private _ValPisCredito_infe_W As AggregateParameter = Nothing
	Private _ValBaseCofinsCredito_infe_W As AggregateParameter = Nothing
	Private _PorcCofinsCredito_infe_W As AggregateParameter = Nothing
	Private _ValCofinsCredito_infe_W As AggregateParameter = Nothing
	Private _NaturezaCredito_infe_W As AggregateParameter = Nothing
	Private _STPis_infe_W As AggregateParameter = Nothing
	Private _STCofins_infe_W As AggregateParameter = Nothing
	Private _NumApi_infe_W As AggregateParameter = Nothing
	Private _NumMscPlc_infe_W As AggregateParameter = Nothing
	Private _AnoPlc_infe_W As AggregateParameter = Nothing
	Private _ContaPlc_infe_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cached aggregates and the query's aggregate list together, so both stay in
	''' step.
	''' </summary>
	Public Sub AggregateClauseReset()

	' Clearing the caches first means the next property read creates and registers a new
	' aggregate.
	_EmpresaNfe_infe_W = Nothing
	_Item_Infe_W = Nothing
	_Valor_Infe_W = Nothing
	_Num_infe_W = Nothing
	_NumServ_infe_W = Nothing
	_DescrServ_infe_W = Nothing
	_Unid_infe_W = Nothing
	_Qtde_infe_W = Nothing
	_ValUnit_infe_W = Nothing
	_CalcImposto_infe_W = Nothing
	_CFOP_infe_W = Nothing
	_Tipo_infe_W = Nothing
	_NumSTPis_infe_W = Nothing
	_NumSTCofins_infe_W = Nothing
	_ValBasePisCredito_infe_W = Nothing
	_PorcPisCredito_infe_W = Nothing
	_ValPisCredito_infe_W = Nothing
	_ValBaseCofinsCredito_infe_W = Nothing
	_PorcCofinsCredito_infe_W = Nothing
	_ValCofinsCredito_infe_W = Nothing
	_NaturezaCredito_infe_W = Nothing
	_STPis_infe_W = Nothing
	_STCofins_infe_W = Nothing
	_NumApi_infe_W = Nothing
	_NumMscPlc_infe_W = Nothing
	_AnoPlc_infe_W = Nothing
	_ContaPlc_infe_W = Nothing
		' The aggregate list is flushed after the caches. Either step alone would leave caches and
		' query disagreeing about which aggregates exist.
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	''' <summary>
	''' The entity whose Query receives the aggregates.
	''' </summary>
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
   End Class


   ''' <summary>
   ''' One AggregateClause per entity, created on first use.
   ''' </summary>
   Public ReadOnly Property Aggregate() As AggregateClause
       Get
           ' One AggregateClause per entity, so its caches refer to the aggregates in this
           ' entity's Query only.
           If _aggregateClause Is Nothing Then
               _aggregateClause = New AggregateClause(Me)
           End If
           Return _aggregateClause
       End Get
   End Property

   ''' <summary>
   ''' Stays Nothing for entities that never use aggregates.
   ''' </summary>
   Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' The INSERT text is built from the parameter list rather than written out by hand. Adding
	''' or removing a column in CreateParameters changes the statement with no other edit.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new command on every call, so the parameters appended by CreateParameters never pile
		' up across inserts.
		Dim cmd As UAUADODB.Command = New CommandClass()
		' adCmdText marks the command text as a literal SQL statement, not the name of a stored
		' procedure.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Two builders grow side by side, one for the bracketed column list and one for the
		' matching markers.
		Dim sqlNameCmdParameter As StringBuilder = New StringBuilder
		Dim sqlValueCmdParameter As StringBuilder = New StringBuilder

		' Fills cmd.Parameters with all 27 columns, in a fixed order, before the loop reads them
		' back.
		Me.CreateParameters(cmd)
		' Column names and "?" markers come from the same parameter collection, so they pair
		' up one to one and in order. The positional "?" markers bind by that order, so each
		' parameter name without its "@" must equal its column name.
		For Each param As UAUADODB.Parameter In cmd.Parameters

			' Each name is wrapped in square brackets, so the column list reads
			' "[EmpresaNfe_infe],".
			sqlNameCmdParameter.Append("[")
			' "@Valor_Infe" becomes "Valor_Infe". Replace removes every "@" in the name, not only
			' the leading one.
			sqlNameCmdParameter.Append(param.Name.Replace("@",""))
			sqlNameCmdParameter.Append("],")
			' One marker per parameter. With 27 parameters this builder ends with 27 "?," pairs
			' before the trim.
			sqlValueCmdParameter.Append("?,")
		Next
		' Length - 1 drops the trailing comma, giving e.g. "[EmpresaNfe_infe],[Item_Infe],..."
		' and "?,?,...". CreateParameters always appends 27 parameters, so neither builder is
		' ever empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlNameCmdParameter.ToString(0, sqlNameCmdParameter.Length - 1), sqlValueCmdParameter.ToString(0, sqlValueCmdParameter.Length - 1))

		' The caller gets a command whose text and parameter collection were built from the same
		' list. Values are not set here.
		Return cmd
	End Function

	''' <summary>
	''' Unlike GetInsertCommand, the UPDATE text is left to the base class, built from the same
	''' 27-parameter list.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

           ' A fresh command, as in GetInsertCommand, so no parameters carry over from an earlier
           ' update.
           Dim cmd As UAUADODB.Command = New CommandClass()
           ' Literal SQL text again. The statement is produced by GetSQLUpdate below.
           cmd.CommandType = CommandTypeEnum.adCmdText

           ' All 27 parameters are appended, key columns included. Which columns go into SET and
           ' which into WHERE is left to GetSQLUpdate.
           Me.CreateParameters(cmd)
           ' GetSQLUpdate receives only the parameter collection, so the column list it sees is
           ' exactly the one CreateParameters builds.
           cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		' Returned with text and parameters but without values.
		Return cmd

	End Function

       ''' <summary>
       ''' Deletes by key only, so non-key columns play no part in finding the row.
       ''' </summary>
       Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

           Dim delSQL As StringBuilder = New StringBuilder

           ' A new command each time, holding only the three key parameters appended below.
           Dim cmd As UAUADODB.Command = New CommandClass()
           ' Literal text. The declaration block and the DELETE are sent as one batch.
           cmd.CommandType = CommandTypeEnum.adCmdText

           ' Only the three key columns are added, in the order GetPrimaryKeyFields lists them.
           cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.EmpresaNfe_infe)
           ' Item_Infe is the second key column. Its parameter is created fresh on this read of
           ' Parameters.
           cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.Item_Infe)
           ' Num_infe is last, matching its place in GetPrimaryKeyFields.
           cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.Num_infe)

           ' The parameter declarations built from cmd come first, and the DELETE is appended to
           ' the same text after them.
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
           ' GetWherePrimaryKey supplies the predicate. With the table name set in the
           ' constructor, the text reads "DELETE FROM [ItensNotaFiscalEnt] WHERE " followed by
           ' that predicate.
           cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()


           ' The returned command holds exactly three parameters, so none of the non-key values
           ' travel with a delete.
           Return cmd

       End Function
	
	''' <summary>
	''' Shadows hides the base member of the same name. The calls in GetInsertCommand and
	''' GetUpdateCommand therefore get this full column list.
	''' </summary>
	Private Shadows Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' This order sets the column order and "?" order of the INSERT. Keep the three key
		' parameters in the same relative order as GetPrimaryKeyFields.
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.EmpresaNfe_infe)
		' Item_Infe comes second, directly after EmpresaNfe_infe, as in GetPrimaryKeyFields.
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.Item_Infe)
		' Valor_Infe sits between the key columns, so the three key parameters are not contiguous
		' in the INSERT list.
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.Valor_Infe)
		' Num_infe is the third key column and fourth in this list. Moving it changes the INSERT
		' column order but not its key role.
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.Num_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.NumServ_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.DescrServ_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.Unid_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.Qtde_infe)
		' The quantity and unit value parameters are both Double, scale 6.
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.ValUnit_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.CalcImposto_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.CFOP_infe)
		' Tipo_infe is twelfth. Its value has been checked for Nothing by ValidaDados before
		' AddNew, Insert or Alter.
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.Tipo_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.NumSTPis_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.NumSTCofins_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.ValBasePisCredito_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.PorcPisCredito_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.ValPisCredito_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.ValBaseCofinsCredito_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.PorcCofinsCredito_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.ValCofinsCredito_infe)
		' NaturezaCredito_infe follows the six credit amount and rate columns.
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.NaturezaCredito_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.STPis_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.STCofins_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.NumApi_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.NumMscPlc_infe)
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.AnoPlc_infe)
		' This is the last of the 27 parameters. Adding a column means appending its parameter
		' here, in ColumnNames and in Parameters, so that the INSERT picks it up.
		cmd.Parameters.Append(_ItensNotaFiscalEnt.Parameters.ContaPlc_infe)

	End Sub	
	
	''' <summary>
	''' The row key is made of three columns: company, item and invoice number. Delete,
	''' LoadByPrimaryKey and the FindByPrimaryKey lookups all use these same three.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key names come from the ColumnNames constants, so they match the parameter names
		' with "@" removed.
		Return New String() {_ItensNotaFiscalEnt.ColumnNames.EmpresaNfe_infe, _ItensNotaFiscalEnt.ColumnNames.Item_Infe, _ItensNotaFiscalEnt.ColumnNames.Num_infe}
	End Function
	
	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward, so each call
	''' costs up to RowCount moves. With 5 rows: Index 2 lands on the third row, Index 5 or more
	''' moves to the last row, and 0 or a negative Index lands on the first.
	''' </summary>
	Public Sub Item(ByVal Index As integer)
	
		' An out-of-range Index is not rejected; it leaves the cursor on the last row. On an
		' empty entity (RowCount 0) any Index of 0 or more ends here with zero moves.
		If Index >= MyBase.RowCount Then
			' Rewinding first means the moves are counted from the first row, whatever the cursor
			' position before the call.
			MyBase.Rewind
			' The loop runs RowCount - 1 times. With 5 rows, i goes from 0 to 3, giving four moves
			' and ending on the fifth row. With 1 row the range is 0 to -1, and the body never
			' runs.
			For i as integer = 0 To MyBase.RowCount - 2
				' Each MoveNext advances one row. No EOF check is needed, because the count stops
				' on the last row.
				MyBase.MoveNext
			Next
		Else
		
			' Negative values are treated like 0.
			If Index <= 0 Then
				' A rewind alone lands on the first row, so Index 0, -1 and -100 all give the same
				' position.
				MyBase.Rewind
			Else
				' Rewinding before stepping makes the result independent of the cursor position
				' before the call.
				MyBase.Rewind
				' Counts Index moves from the first row. Index 3 gives i from 0 to 2, three moves,
				' ending on the fourth row.
				For i as integer = 0 To Index - 1
					MyBase.MoveNext
				Next
			End IF

		End IF
	
	End Sub
	
	#Region " Joins "

	''' <summary>
	''' Wraps one joined table's JoinParameter. Conditions and result columns are stored in that
	''' JoinParameter, not in this wrapper.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		''' <summary>
		''' The JoinParameter passed in holds the conditions and result columns. This wrapper adds
		''' only per-column caches on top.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
   			' The wrapper takes no copy, so every change made through it goes straight into the
   			' shared JoinParameter.
   			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built once per wrapper and shares the same JoinParameter, so conditions made through
		''' it land in the same dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The TearOff is built from the JoinParameter, not from this wrapper, so it can
				' find conditions made by any wrapper over the same join.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				' The same TearOff is returned for the life of this wrapper.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The column name is passed through unchanged. How it is qualified is decided by
			' AddResultColumnFromJoinedTable.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears only the result columns. Join conditions are cleared separately by
			' ClearJoinConditions.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and this wrapper's caches together. Clearing only the
		''' caches would leave old conditions in the JoinParameter, and clearing only the dictionary
		''' would let the caches return conditions no longer in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' This clears the dictionary shared with every other wrapper over the same
			' JoinParameter. Their caches are not cleared.
			Me._joinparameter.JoinConditions.Clear()
			' The 27 cache resets below make the next property read go back to TearOff, which
			' creates new conditions in the emptied dictionary.
			Me._EmpresaNfe_infe_J = Nothing
			Me._Item_Infe_J = Nothing
			Me._Valor_Infe_J = Nothing
			Me._Num_infe_J = Nothing
			Me._NumServ_infe_J = Nothing
			Me._DescrServ_infe_J = Nothing
			Me._Unid_infe_J = Nothing
			Me._Qtde_infe_J = Nothing
			Me._ValUnit_infe_J = Nothing
			Me._CalcImposto_infe_J = Nothing
			Me._CFOP_infe_J = Nothing
			Me._Tipo_infe_J = Nothing
			Me._NumSTPis_infe_J = Nothing
			Me._NumSTCofins_infe_J = Nothing
			Me._ValBasePisCredito_infe_J = Nothing
			Me._PorcPisCredito_infe_J = Nothing
			Me._ValPisCredito_infe_J = Nothing
			Me._ValBaseCofinsCredito_infe_J = Nothing
			Me._PorcCofinsCredito_infe_J = Nothing
			Me._ValCofinsCredito_infe_J = Nothing
			Me._NaturezaCredito_infe_J = Nothing
			Me._STPis_infe_J = Nothing
			Me._STCofins_infe_J = Nothing
			Me._NumApi_infe_J = Nothing
			Me._NumMscPlc_infe_J = Nothing
			Me._AnoPlc_infe_J = Nothing
			Me._ContaPlc_infe_J = Nothing
		End Sub

		''' <summary>
		''' Reuses an existing join condition when one with the same key is already present, so
		''' repeated calls return the same object instead of adding duplicates.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' The condition returned is either the stored one or a new one, never Nothing.
			Dim condition As JoinCondition
			' Holds the dictionary key, which is also the text passed to JoinCondition as the
			' column it joins from.
			Dim fromalias As String

			' Without a source clause the key is the bare column name. With one it is
			' "[alias].[column]", e.g. "[nf].[Num_infe]" for an alias nf. The same column
			' joined from two aliases therefore gives two conditions.
			If FromJoinClause Is Nothing Then
				' Replace strips "@", so "@Num_infe" gives the key "Num_infe". That is the same
				' key the TearOff properties use, so a call with no source clause finds a
				' condition made through TearOff.Num_infe, and the reverse also holds.
				fromalias = ColumnParameter.Name.Replace("@", "")
			Else
				' The alias comes from the source clause's own JoinParameter. Nested classes may
				' read that private field on another JoinClause instance.
				fromalias = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' A condition found here is returned as is. The Operand passed in is not applied
			' to it.
			If Me._joinparameter.JoinConditions.ContainsKey(fromalias) Then
				' The existing condition is returned with its original operand and settings.
				condition = Me._joinparameter.JoinConditions(fromalias)
			Else
				' The empty string, False and the two Nothing arguments go unchanged to
				' JoinCondition. Unlike the TearOff version, no table name is passed in the last
				' position.
				condition = New JoinCondition(fromalias, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' Stored through the JoinParameter, so a later call with the same key takes the
				' branch above.
				Me._joinparameter.AddJoinCondition(condition)
			End If

			' The caller can adjust the returned condition, and the change is seen through the
			' shared dictionary.
			Return condition
		End Function
		
		''' <summary>
		''' Caches the condition on this wrapper. The TearOff also returns the existing
		''' condition by column name, so a fresh wrapper still gets the same object.
		''' </summary>
		Public ReadOnly Property EmpresaNfe_infe() As JoinCondition
			Get
				' Nothing until the first read or until ClearJoinConditions runs on this wrapper.
				If Me._EmpresaNfe_infe_J Is Nothing Then
					Me._EmpresaNfe_infe_J = TearOff.EmpresaNfe_infe
				End If
				' Later reads skip the TearOff and its dictionary lookup altogether.
				Return Me._EmpresaNfe_infe_J
			End Get
		End Property

		''' <summary>
		''' Same pattern for the second key column. The condition key is "Item_Infe".
		''' </summary>
		Public ReadOnly Property Item_Infe() As JoinCondition
			Get
				If Me._Item_Infe_J Is Nothing Then
					Me._Item_Infe_J = TearOff.Item_Infe
				End If
				Return Me._Item_Infe_J
			End Get
		End Property

		Public ReadOnly Property Valor_Infe() As JoinCondition
			Get
				If Me._Valor_Infe_J Is Nothing Then
					Me._Valor_Infe_J = TearOff.Valor_Infe
				End If
				Return Me._Valor_Infe_J
			End Get
		End Property

		''' <summary>
		''' The Num_infe join condition is cached in the same way. Its key is "Num_infe", the same
		''' key AddJoinCondition uses when no source clause is passed.
		''' </summary>
		Public ReadOnly Property Num_infe() As JoinCondition
			Get
				If Me._Num_infe_J Is Nothing Then
					Me._Num_infe_J = TearOff.Num_infe
				End If
				Return Me._Num_infe_J
			End Get
		End Property

		Public ReadOnly Property NumServ_infe() As JoinCondition
			Get
				If Me._NumServ_infe_J Is Nothing Then
					Me._NumServ_infe_J = TearOff.NumServ_infe
				End If
				Return Me._NumServ_infe_J
			End Get
		End Property

		Public ReadOnly Property DescrServ_infe() As JoinCondition
			Get
				If Me._DescrServ_infe_J Is Nothing Then
					Me._DescrServ_infe_J = TearOff.DescrServ_infe
				End If
				Return Me._DescrServ_infe_J
			End Get
		End Property

		Public ReadOnly Property Unid_infe() As JoinCondition
			Get
				If Me._Unid_infe_J Is Nothing Then
					Me._Unid_infe_J = TearOff.Unid_infe
				End If
				Return Me._Unid_infe_J
			End Get
		End Property

		Public ReadOnly Property Qtde_infe() As JoinCondition
			Get
				If Me._Qtde_infe_J Is Nothing Then
					Me._Qtde_infe_J = TearOff.Qtde_infe
				End If
				Return Me._Qtde_infe_J
			End Get
		End Property

		Public ReadOnly Property ValUnit_infe() As JoinCondition
			Get
				If Me._ValUnit_infe_J Is Nothing Then
					Me._ValUnit_infe_J = TearOff.ValUnit_infe
				End If
				Return Me._ValUnit_infe_J
			End Get
		End Property

		Public ReadOnly Property CalcImposto_infe() As JoinCondition
			Get
				If Me._CalcImposto_infe_J Is Nothing Then
					Me._CalcImposto_infe_J = TearOff.CalcImposto_infe
				End If
				Return Me._CalcImposto_infe_J
			End Get
		End Property

		Public ReadOnly Property CFOP_infe() As JoinCondition
			Get
				If Me._CFOP_infe_J Is Nothing Then
					Me._CFOP_infe_J = TearOff.CFOP_infe
				End If
				Return Me._CFOP_infe_J
			End Get
		End Property

		''' <summary>
		''' Tipo_infe joins like any other column. Its required status applies only to writes.
		''' </summary>
		Public ReadOnly Property Tipo_infe() As JoinCondition
			Get
				If Me._Tipo_infe_J Is Nothing Then
					Me._Tipo_infe_J = TearOff.Tipo_infe
				End If
				Return Me._Tipo_infe_J
			End Get
		End Property

		Public ReadOnly Property NumSTPis_infe() As JoinCondition
			Get
				If Me._NumSTPis_infe_J Is Nothing Then
					Me._NumSTPis_infe_J = TearOff.NumSTPis_infe
				End If
				Return Me._NumSTPis_infe_J
			End Get
		End Property

		Public ReadOnly Property NumSTCofins_infe() As JoinCondition
			Get
				If Me._NumSTCofins_infe_J Is Nothing Then
					Me._NumSTCofins_infe_J = TearOff.NumSTCofins_infe
				End If
				Return Me._NumSTCofins_infe_J
			End Get
		End Property

		Public ReadOnly Property ValBasePisCredito_infe() As JoinCondition
			Get
				If Me._ValBasePisCredito_infe_J Is Nothing Then
					Me._ValBasePisCredito_infe_J = TearOff.ValBasePisCredito_infe
				End If
				Return Me._ValBasePisCredito_infe_J
			End Get
		End Property

		Public ReadOnly Property PorcPisCredito_infe() As JoinCondition
			Get
				If Me._PorcPisCredito_infe_J Is Nothing Then
					Me._PorcPisCredito_infe_J = TearOff.PorcPisCredito_infe
				End If
				Return Me._PorcPisCredito_infe_J
			End Get
		End Property

		Public ReadOnly Property ValPisCredito_infe() As JoinCondition
			Get
				If Me._ValPisCredito_infe_J Is Nothing Then
					Me._ValPisCredito_infe_J = TearOff.ValPisCredito_infe
				End If
				Return Me._ValPisCredito_infe_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsCredito_infe() As JoinCondition
			Get
				If Me._ValBaseCofinsCredito_infe_J Is Nothing Then
					Me._ValBaseCofinsCredito_infe_J = TearOff.ValBaseCofinsCredito_infe
				End If
				Return Me._ValBaseCofinsCredito_infe_J
			End Get
		End Property

		Public ReadOnly Property PorcCofinsCredito_infe() As JoinCondition
			Get
				If Me._PorcCofinsCredito_infe_J Is Nothing Then
					Me._PorcCofinsCredito_infe_J = TearOff.PorcCofinsCredito_infe
				End If
				Return Me._PorcCofinsCredito_infe_J
			End Get
		End Property

		Public ReadOnly Property ValCofinsCredito_infe() As JoinCondition
			Get
				If Me._ValCofinsCredito_infe_J Is Nothing Then
					Me._ValCofinsCredito_infe_J = TearOff.ValCofinsCredito_infe
				End If
				Return Me._ValCofinsCredito_infe_J
			End Get
		End Property

		Public ReadOnly Property NaturezaCredito_infe() As JoinCondition
			Get
				If Me._NaturezaCredito_infe_J Is Nothing Then
					Me._NaturezaCredito_infe_J = TearOff.NaturezaCredito_infe
				End If
				Return Me._NaturezaCredito_infe_J
			End Get
		End Property

		Public ReadOnly Property STPis_infe() As JoinCondition
			Get
				If Me._STPis_infe_J Is Nothing Then
					Me._STPis_infe_J = TearOff.STPis_infe
				End If
				Return Me._STPis_infe_J
			End Get
		End Property

		Public ReadOnly Property STCofins_infe() As JoinCondition
			Get
				If Me._STCofins_infe_J Is Nothing Then
					Me._STCofins_infe_J = TearOff.STCofins_infe
				End If
				Return Me._STCofins_infe_J
			End Get
		End Property

		Public ReadOnly Property NumApi_infe() As JoinCondition
			Get
				If Me._NumApi_infe_J Is Nothing Then
					Me._NumApi_infe_J = TearOff.NumApi_infe
				End If
				Return Me._NumApi_infe_J
			End Get
		End Property

		Public ReadOnly Property NumMscPlc_infe() As JoinCondition
			Get
				If Me._NumMscPlc_infe_J Is Nothing Then
					Me._NumMscPlc_infe_J = TearOff.NumMscPlc_infe
				End If
				Return Me._NumMscPlc_infe_J
			End Get
		End Property

		Public ReadOnly Property AnoPlc_infe() As JoinCondition
			Get
				If Me._AnoPlc_infe_J Is Nothing Then
					Me._AnoPlc_infe_J = TearOff.AnoPlc_infe
				End If
				Return Me._AnoPlc_infe_J
			End Get
		End Property

		''' <summary>
		''' Last of the 27 cached join properties.
		''' </summary>
		Public ReadOnly Property ContaPlc_infe() As JoinCondition
			Get
				If Me._ContaPlc_infe_J Is Nothing Then
					Me._ContaPlc_infe_J = TearOff.ContaPlc_infe
				End If
				Return Me._ContaPlc_infe_J
			End Get
		End Property


		''' <summary>
		''' One cache per column. ClearJoinConditions resets every one, and the list here must stay
		''' matched with that method.
		''' </summary>
		Private _EmpresaNfe_infe_J As JoinCondition = Nothing
		Private _Item_Infe_J As JoinCondition = Nothing
		Private _Valor_Infe_J As JoinCondition = Nothing
		Private _Num_infe_J As JoinCondition = Nothing
		Private _NumServ_infe_J As JoinCondition = Nothing
		Private _DescrServ_infe_J As JoinCondition = Nothing
		Private _Unid_infe_J As JoinCondition = Nothing
		Private _Qtde_infe_J As JoinCondition = Nothing
		Private _ValUnit_infe_J As JoinCondition = Nothing
		Private _CalcImposto_infe_J As JoinCondition = Nothing
		Private _CFOP_infe_J As JoinCondition = Nothing
		Private _Tipo_infe_J As JoinCondition = Nothing
		Private _NumSTPis_infe_J As JoinCondition = Nothing
		Private _NumSTCofins_infe_J As JoinCondition = Nothing
		Private _ValBasePisCredito_infe_J As JoinCondition = Nothing
		Private _PorcPisCredito_infe_J As JoinCondition = Nothing
		Private _ValPisCredito_infe_J As JoinCondition = Nothing
		Private _ValBaseCofinsCredito_infe_J As JoinCondition = Nothing
		Private _PorcCofinsCredito_infe_J As JoinCondition = Nothing
		Private _ValCofinsCredito_infe_J As JoinCondition = Nothing
		Private _NaturezaCredito_infe_J As JoinCondition = Nothing
		Private _STPis_infe_J As JoinCondition = Nothing
		Private _STCofins_infe_J As JoinCondition = Nothing
		Private _NumApi_infe_J As JoinCondition = Nothing
		Private _NumMscPlc_infe_J As JoinCondition = Nothing
		Private _AnoPlc_infe_J As JoinCondition = Nothing
		Private _ContaPlc_infe_J As JoinCondition = Nothing
		''' <summary>
		''' The shared store. Several JoinClause wrappers for the same alias all write into it.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Built lazily by the TearOff property from _joinparameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Per-column join conditions keyed by column name. Asking twice for a column returns
		''' the first condition instead of adding a second.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Holds the JoinParameter directly, so conditions made here are visible to every
			''' wrapper over it.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property EmpresaNfe_infe() As JoinCondition
				Get
					' Set in one of the two branches below, so it is never Nothing when returned.
					Dim where As JoinCondition

					' The dictionary key is the bare column name, for example "EmpresaNfe_infe".
					' This is the key AddJoinCondition builds when called without a source clause.
					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.EmpresaNfe_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.EmpresaNfe_infe)
					Else
						' The last argument ties the condition to this table's name. The two
						' Nothing arguments and the empty string are passed unchanged to
						' JoinCondition.
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.EmpresaNfe_infe, Parameters.EmpresaNfe_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						' Later reads find this condition through the ContainsKey check above only
						' if AddJoinCondition stores it under the column name.
						Me._clause.AddJoinCondition(where)
					End If

					' Either the condition already in the dictionary or the one just added.
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_Infe() As JoinCondition
				Get
					Dim where As JoinCondition

					' Same lookup and creation for Item_Infe, keyed "Item_Infe" and tagged with
					' the same table name.
					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.Item_Infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.Item_Infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.Item_Infe, Parameters.Item_Infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.Valor_Infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.Valor_Infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.Valor_Infe, Parameters.Valor_Infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Num_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.Num_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.Num_infe)
					Else
						' Num_infe uses the Int parameter. The last argument names
						' ItensNotaFiscalEnt, as for every column here.
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.Num_infe, Parameters.Num_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumServ_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.NumServ_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.NumServ_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.NumServ_infe, Parameters.NumServ_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DescrServ_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.DescrServ_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.DescrServ_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.DescrServ_infe, Parameters.DescrServ_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.Unid_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.Unid_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.Unid_infe, Parameters.Unid_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.Qtde_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.Qtde_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.Qtde_infe, Parameters.Qtde_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValUnit_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.ValUnit_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.ValUnit_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.ValUnit_infe, Parameters.ValUnit_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CalcImposto_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.CalcImposto_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.CalcImposto_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.CalcImposto_infe, Parameters.CalcImposto_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CFOP_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.CFOP_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.CFOP_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.CFOP_infe, Parameters.CFOP_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.Tipo_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.Tipo_infe)
					Else
						' Tipo_infe gets its condition in the same way, with an Equal operand to
						' start.
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.Tipo_infe, Parameters.Tipo_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumSTPis_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.NumSTPis_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.NumSTPis_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.NumSTPis_infe, Parameters.NumSTPis_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumSTCofins_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.NumSTCofins_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.NumSTCofins_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.NumSTCofins_infe, Parameters.NumSTCofins_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValBasePisCredito_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.ValBasePisCredito_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.ValBasePisCredito_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.ValBasePisCredito_infe, Parameters.ValBasePisCredito_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property PorcPisCredito_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.PorcPisCredito_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.PorcPisCredito_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.PorcPisCredito_infe, Parameters.PorcPisCredito_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValPisCredito_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.ValPisCredito_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.ValPisCredito_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.ValPisCredito_infe, Parameters.ValPisCredito_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCofinsCredito_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.ValBaseCofinsCredito_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.ValBaseCofinsCredito_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.ValBaseCofinsCredito_infe, Parameters.ValBaseCofinsCredito_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCofinsCredito_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.PorcCofinsCredito_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.PorcCofinsCredito_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.PorcCofinsCredito_infe, Parameters.PorcCofinsCredito_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValCofinsCredito_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.ValCofinsCredito_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.ValCofinsCredito_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.ValCofinsCredito_infe, Parameters.ValCofinsCredito_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NaturezaCredito_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.NaturezaCredito_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.NaturezaCredito_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.NaturezaCredito_infe, Parameters.NaturezaCredito_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property STPis_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.STPis_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.STPis_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.STPis_infe, Parameters.STPis_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property STCofins_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.STCofins_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.STCofins_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.STCofins_infe, Parameters.STCofins_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumApi_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.NumApi_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.NumApi_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.NumApi_infe, Parameters.NumApi_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumMscPlc_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.NumMscPlc_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.NumMscPlc_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.NumMscPlc_infe, Parameters.NumMscPlc_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property AnoPlc_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.AnoPlc_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.AnoPlc_infe)
					Else
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.AnoPlc_infe, Parameters.AnoPlc_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPlc_infe() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(_ItensNotaFiscalEnt.ColumnNames.ContaPlc_infe) Then
						where = Me._clause.JoinConditions(_ItensNotaFiscalEnt.ColumnNames.ContaPlc_infe)
					Else
						' The last column's condition follows the same steps as all the others.
						where = New JoinCondition(_ItensNotaFiscalEnt.ColumnNames.ContaPlc_infe, Parameters.ContaPlc_infe, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEnt")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary every property here reads and
			''' writes.
			''' </summary>
			Private _clause as JoinParameter
		End Class

	End Class

	''' <summary>
	''' Indexer over the query's joins by alias.
	''' </summary>
	<ComVisible(False)>
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' The alias is the key used by the underlying ListJoinsParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get			
				' Contains is checked first, so MyBase.Item is read only for a known alias.
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is made on every lookup, so per-wrapper caches do not
					' carry over. The conditions themselves are kept in the underlying
					' JoinParameter.
					Dim joinClauseTemp As JoinClause = new JoinClause(MyBase.Item(JoinedAlias))
					' This wrapper is new, so its TearOff and its caches start empty. It still
					' sees every condition already stored in the JoinParameter.
					return joinClauseTemp
				Else
					' An unknown alias gives Nothing, not an exception. Callers must check
					' before using the result.
					Return Nothing
				End IF			
			End Get
		End Property

	End Class

	''' <summary>
	''' On first access the proxy is created and handed to the query. Joins added through it are
	''' then seen by the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The check on Nothing makes SetJoins run once per entity object, because _joins is
			' never reset in this class.
			If (_joins Is Nothing) Then
				' The proxy starts with whatever ListJoinsParameter sets up on construction. Joins
				' are added to it later.
				_joins = new JoinsProxy()
				' The query receives the proxy itself, so joins added through it later are seen by
				' the query without another call.
				MyBase.Query.SetJoins(_joins)
			End If
			
			' Every caller gets the same proxy, and with it the same list of joins.
			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' Stays Nothing until Joins is first read. Entities that never join never hand a list to the
	''' query.
	''' </summary>
	private _joins As JoinsProxy = Nothing		
	
	#End Region				
	
	''' <summary>
	''' Shared by AddNew, Insert and Alter, so all three reject the same input before touching
	''' rows or the database.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensNotaFiscalEntInfo As ItensNotaFiscalEntInfo)
		' Wrapping the call in a handler that only rethrows leaves the exception as it came from
		' ValidaDadosNotNull.
		Try
			' Only the not-null checks run. No length or range checks are made here.
			ValidaDadosNotNull(objItensNotaFiscalEntInfo)
		Catch ex As Exception
			' A bare Throw rethrows the same exception with its original stack, so callers see the
			' ExceptionValoresInvalidos itself.
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal EmpresaNfe_infe As Int16, ByVal Item_Infe As Int16, ByVal Num_infe As Int32)
	End Sub
	''' <summary>
	''' Tipo_infe is the only column checked for null before writing. Failing columns are
	''' gathered into a comma-separated list, e.g. "Tipo_infe,", and reported in one exception.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensNotaFiscalEntInfo As ItensNotaFiscalEntInfo)
		' Starts empty. Each failing column appends its name followed by a comma.
		Dim sColumns As String = ""
		Try
				' Is Nothing catches only a missing string. An empty string "" passes this check.
				If objItensNotaFiscalEntInfo.Tipo_infe Is Nothing Then
					' The trailing comma stays, so one failure gives "Tipo_infe," exactly.
					sColumns = sColumns & "Tipo_infe,"
				End If
				' An empty list means every checked column had a value.
				If sColumns <> "" Then
					' The first argument is passed empty. The second carries the column list built
					' above.
					Throw New ExceptionValoresInvalidos("", sColumns)
				End If
				
		Catch ex As Exception
			' Rethrows unchanged, so the caller receives the exception raised just above.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies an Info object into the loaded rows. A new row is added only when none is loaded,
	''' or when the key lookup finds no match.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensNotaFiscalEntInfo As ItensNotaFiscalEntInfo)
		' Any exception, from validation, the lookup or a setter, is rethrown to the caller
		' unchanged.
		Try
			' Validation runs before any row is added, so a missing Tipo_infe leaves the
			' loaded rows unchanged.
			Me.ValidaDados(objItensNotaFiscalEntInfo)
			' With RowCount 0 the key lookup is skipped, because there are no loaded rows to
			' match.
			If Me.RowCount = 0 Then
				' The new row becomes the current row, so the assignments below fill it.
				MyBase.AddNew()
			Else
				' When the lookup does not reach EOF, no row is added and the assignments
				' below go to the row the cursor is on. A repeated key therefore overwrites
				' rather than duplicates.
				MyBase.FindByPrimaryKey(objItensNotaFiscalEntInfo)
				' EOF after FindByPrimaryKey means no loaded row has the same three key values.
				If Me.DefaultView.EOF Then
				' A row is added only in this case. Otherwise the matching row is overwritten in
				' place.
				MyBase.AddNew()
				End If
			End If
		' Key columns and the columns without a null check are always copied. A null in these
		' on the Info side is not carried over as a database null.
		Me.EmpresaNfe_infe = objItensNotaFiscalEntInfo.EmpresaNfe_infe
		' The second key column is copied without a null check, as the comment above describes for
		' keys.
		Me.Item_Infe = objItensNotaFiscalEntInfo.Item_Infe
			' For nullable columns, a null on the Info side becomes a null column here instead
			' of a default value.
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().Valor_Infe) Then
				' SetColumnNull receives the column name taken from the Info's own ColumnNames, so
				' both sides must use the same names.
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().Valor_Infe)
			Else
		' Reached only when the Info reports a value, so a null on the Info side never becomes 0
		' here.
		Me.Valor_Infe = objItensNotaFiscalEntInfo.Valor_Infe
			End If
		' Num_infe is the third key column. Like the other two, it is copied unconditionally.
		Me.Num_infe = objItensNotaFiscalEntInfo.Num_infe
			' The text columns from here on take the same null branch. A null Info value clears
			' the column on the row.
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumServ_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumServ_infe)
			Else
		Me.NumServ_infe = objItensNotaFiscalEntInfo.NumServ_infe
			End If
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().DescrServ_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().DescrServ_infe)
			Else
		Me.DescrServ_infe = objItensNotaFiscalEntInfo.DescrServ_infe
			End If
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().Unid_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().Unid_infe)
			Else
		Me.Unid_infe = objItensNotaFiscalEntInfo.Unid_infe
			End If
		' Quantity, unit value, the tax-calculation flag, Tipo_infe and the six credit
		' base/rate/value columns are copied without a null check.
		Me.Qtde_infe = objItensNotaFiscalEntInfo.Qtde_infe
		' The unit value is copied as a Double, with no check on its range.
		Me.ValUnit_infe = objItensNotaFiscalEntInfo.ValUnit_infe
		' The flag is a Byte, so only values from 0 to 255 can reach it.
		Me.CalcImposto_infe = objItensNotaFiscalEntInfo.CalcImposto_infe
			' CFOP_infe is nullable here, unlike the unit value and flag just above.
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().CFOP_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().CFOP_infe)
			Else
		Me.CFOP_infe = objItensNotaFiscalEntInfo.CFOP_infe
			End If
		' Tipo_infe needs no null test here, because ValidaDados has already rejected a Nothing
		' value.
		Me.Tipo_infe = objItensNotaFiscalEntInfo.Tipo_infe
			' The two Int columns that follow are nullable and take the null branch.
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumSTPis_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumSTPis_infe)
			Else
		Me.NumSTPis_infe = objItensNotaFiscalEntInfo.NumSTPis_infe
			End If
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumSTCofins_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumSTCofins_infe)
			Else
		Me.NumSTCofins_infe = objItensNotaFiscalEntInfo.NumSTCofins_infe
			End If
		' The six credit columns are written unconditionally. Whatever the Info holds for them,
		' including its defaults, ends up on the row.
		Me.ValBasePisCredito_infe = objItensNotaFiscalEntInfo.ValBasePisCredito_infe
		Me.PorcPisCredito_infe = objItensNotaFiscalEntInfo.PorcPisCredito_infe
		Me.ValPisCredito_infe = objItensNotaFiscalEntInfo.ValPisCredito_infe
		Me.ValBaseCofinsCredito_infe = objItensNotaFiscalEntInfo.ValBaseCofinsCredito_infe
		Me.PorcCofinsCredito_infe = objItensNotaFiscalEntInfo.PorcCofinsCredito_infe
		Me.ValCofinsCredito_infe = objItensNotaFiscalEntInfo.ValCofinsCredito_infe
			' The remaining columns from here to the end are all nullable and follow the same
			' branch.
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NaturezaCredito_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NaturezaCredito_infe)
			Else
		Me.NaturezaCredito_infe = objItensNotaFiscalEntInfo.NaturezaCredito_infe
			End If
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().STPis_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().STPis_infe)
			Else
		Me.STPis_infe = objItensNotaFiscalEntInfo.STPis_infe
			End If
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().STCofins_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().STCofins_infe)
			Else
		Me.STCofins_infe = objItensNotaFiscalEntInfo.STCofins_infe
			End If
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumApi_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumApi_infe)
			Else
		Me.NumApi_infe = objItensNotaFiscalEntInfo.NumApi_infe
			End If
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumMscPlc_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().NumMscPlc_infe)
			Else
		Me.NumMscPlc_infe = objItensNotaFiscalEntInfo.NumMscPlc_infe
			End If
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().AnoPlc_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().AnoPlc_infe)
			Else
		Me.AnoPlc_infe = objItensNotaFiscalEntInfo.AnoPlc_infe
			End If
			' ContaPlc_infe is the last nullable column. After it, every one of the 27 columns has
			' been handled.
			If objItensNotaFiscalEntInfo.IsColumnNull(objItensNotaFiscalEntInfo.ColumnNames().ContaPlc_infe) Then
				Me.SetColumnNull(objItensNotaFiscalEntInfo.ColumnNames().ContaPlc_infe)
			Else
		Me.ContaPlc_infe = objItensNotaFiscalEntInfo.ContaPlc_infe
			End If

		Catch ex As Exception
			' Rethrown unchanged. Assignments already made before a failure remain on the current
			' row.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so a missing Tipo_infe raises before any insert is attempted.
	''' </summary>
	Public Sub Insert(ByVal objItensNotaFiscalEntInfo As ItensNotaFiscalEntInfo)
		' Any exception from validation or from the base Insert reaches the caller unchanged.
		Try
			' Validation comes first, so a missing Tipo_infe never reaches the base class.
			Me.ValidaDados(objItensNotaFiscalEntInfo)
			' The base Insert receives the same Info object. What is written is decided there.
			MyBase.Insert(objItensNotaFiscalEntInfo)
		Catch ex As Exception
			' A bare Throw keeps the original exception and its stack.
			Throw
		End Try
	End Sub
	

	''' <summary>
	''' Same validation as Insert. An update with Tipo_infe missing is rejected before reaching
	''' the base class.
	''' </summary>
	Public Sub Alter(ByVal objItensNotaFiscalEntInfo As ItensNotaFiscalEntInfo)
		' Same structure as Insert: validate first, then delegate.
		Try
			' Identical rule to Insert, so a row that could not be inserted cannot be updated
			' either.
			Me.ValidaDados(objItensNotaFiscalEntInfo)
			' The base Alter receives the same Info object unchanged.
			MyBase.Alter(objItensNotaFiscalEntInfo)
		Catch ex As Exception
			' Exceptions from either step reach the caller as they were raised.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info with only the three key fields set and passes it to the Info overload, so
	''' both paths share the same steps.
	''' </summary>
	Public Sub Delete(ByVal EmpresaNfe_infe As Int16, ByVal Item_Infe As Int16, ByVal Num_infe As Int32)
		' Exceptions from building the Info or from the Info overload are rethrown to the caller
		' unchanged.
		Try
			ValidaDELETE(EmpresaNfe_infe, Item_Infe, Num_infe)
			' A fresh Info. Only the key members are set below, and the rest keep the Info's
			' defaults.
			Dim objItensNotaFiscalEntInfo As New ItensNotaFiscalEntInfo()
			objItensNotaFiscalEntInfo.EmpresaNfe_infe=EmpresaNfe_infe
			objItensNotaFiscalEntInfo.Item_Infe=Item_Infe
			' With these three keys set, the Info carries everything GetPrimaryKeyFields names.
			objItensNotaFiscalEntInfo.Num_infe=Num_infe
			' Me.Delete resolves to the Info overload by argument type, not back to this one.
			Me.Delete(objItensNotaFiscalEntInfo)
		Catch ex As Exception
			' Rethrown unchanged.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class, then also drops the same key from the rows already
	''' loaded. The in-memory set then matches without a reload.
	''' </summary>
	Public Sub Delete(ByVal objItensNotaFiscalEntInfo As ItensNotaFiscalEntInfo)
		Dim objItensNotaFiscalEntTMP As New ItensNotaFiscalEnt
		Try
			' The key values are read from the Info here and again when the lookup object is built
			' below.
			ValidaDELETE(objItensNotaFiscalEntInfo.EmpresaNfe_infe, objItensNotaFiscalEntInfo.Item_Infe, objItensNotaFiscalEntInfo.Num_infe)
			' The database delete happens first. If it throws, the rethrow below skips the
			' in-memory step and the loaded rows stay as they were.
			MyBase.Delete(objItensNotaFiscalEntInfo)
			' Skipped when nothing is loaded, so deleting on an empty entity only runs the
			' base delete.
			If Me.RowCount <> 0 Then
				' The key lookup below moves the cursor and may change the filter. Both are
				' saved first and restored at the end, so the caller's position survives.
				Me.ArmazenarPosicaoEFiltro()
				' A separate Info carrying only the key fields is used for the lookup, so
				' non-key values on the caller's object play no part in the search.
				Dim objPrimaryKeyFields As New ItensNotaFiscalEntInfo
				' Only the three key values are copied into the lookup object.
				objPrimaryKeyFields.EmpresaNfe_infe=objItensNotaFiscalEntInfo.EmpresaNfe_infe
				objPrimaryKeyFields.Item_Infe=objItensNotaFiscalEntInfo.Item_Infe
				objPrimaryKeyFields.Num_infe=objItensNotaFiscalEntInfo.Num_infe
				' FindByPrimaryKey moves the cursor, which is why the position was saved first.
				MyBase.FindByPrimaryKey(objPrimaryKeyFields)
				' Not EOF means a loaded row has the same key. Otherwise the in-memory set is left
				' unchanged.
				If Not Me.DefaultView.EOF Then
					' The current row is removed and its change accepted at once. This keeps
					' it from being sent to the database again as a pending delete.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepting only the current row leaves any other pending changes in the
					' loaded set untouched.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a matching row was found, putting back the cursor and filter
				' saved before the lookup.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			' Rethrown unchanged.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Copies the row under the cursor into a new Info object.
	''' </summary>
	Public Function GetInfoData() As ItensNotaFiscalEntInfo
		' A new Info on every call. Later changes to it do not touch the row.
		Dim objInfoData As New ItensNotaFiscalEntInfo()
		' This is false when there is no current row, that is, when EOF or BOF is set. In
		' that case an Info with nothing assigned is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' Key columns are copied without a null check.
			objInfoData.EmpresaNfe_infe=Me.EmpresaNfe_infe
			objInfoData.Item_Infe=Me.Item_Infe
			' A null column leaves the matching Info member unassigned, so the caller sees the
			' Info's own default for it.
			If Not Me.IsColumnNull("Valor_Infe") Then
			' Valor_Infe is copied only when the column is not null. The same test applies to
			' every nullable column below.
			objInfoData.Valor_Infe=Me.Valor_Infe
			End If
			' The third key column is copied directly, like the other two.
			objInfoData.Num_infe=Me.Num_infe
			If Not Me.IsColumnNull("NumServ_infe") Then
			objInfoData.NumServ_infe=Me.NumServ_infe
			End If
			If Not Me.IsColumnNull("DescrServ_infe") Then
			objInfoData.DescrServ_infe=Me.DescrServ_infe
			End If
			If Not Me.IsColumnNull("Unid_infe") Then
			objInfoData.Unid_infe=Me.Unid_infe
			End If
			' The quantity, unit value and flag are read without a null check. What GetDouble or
			' GetByte returns for a null field is decided in the base class.
			objInfoData.Qtde_infe=Me.Qtde_infe
			objInfoData.ValUnit_infe=Me.ValUnit_infe
			objInfoData.CalcImposto_infe=Me.CalcImposto_infe
			If Not Me.IsColumnNull("CFOP_infe") Then
			objInfoData.CFOP_infe=Me.CFOP_infe
			End If
			' Tipo_infe is copied directly, matching the rule that writes never leave it Nothing.
			objInfoData.Tipo_infe=Me.Tipo_infe
			If Not Me.IsColumnNull("NumSTPis_infe") Then
			objInfoData.NumSTPis_infe=Me.NumSTPis_infe
			End If
			If Not Me.IsColumnNull("NumSTCofins_infe") Then
			objInfoData.NumSTCofins_infe=Me.NumSTCofins_infe
			End If
			' The six credit columns are copied without null checks, mirroring AddNew, which
			' writes them without checks.
			objInfoData.ValBasePisCredito_infe=Me.ValBasePisCredito_infe
			objInfoData.PorcPisCredito_infe=Me.PorcPisCredito_infe
			objInfoData.ValPisCredito_infe=Me.ValPisCredito_infe
			objInfoData.ValBaseCofinsCredito_infe=Me.ValBaseCofinsCredito_infe
			objInfoData.PorcCofinsCredito_infe=Me.PorcCofinsCredito_infe
			objInfoData.ValCofinsCredito_infe=Me.ValCofinsCredito_infe
			If Not Me.IsColumnNull("NaturezaCredito_infe") Then
			objInfoData.NaturezaCredito_infe=Me.NaturezaCredito_infe
			End If
			If Not Me.IsColumnNull("STPis_infe") Then
			objInfoData.STPis_infe=Me.STPis_infe
			End If
			If Not Me.IsColumnNull("STCofins_infe") Then
			objInfoData.STCofins_infe=Me.STCofins_infe
			End If
			If Not Me.IsColumnNull("NumApi_infe") Then
			objInfoData.NumApi_infe=Me.NumApi_infe
			End If
			If Not Me.IsColumnNull("NumMscPlc_infe") Then
			objInfoData.NumMscPlc_infe=Me.NumMscPlc_infe
			End If
			If Not Me.IsColumnNull("AnoPlc_infe") Then
			objInfoData.AnoPlc_infe=Me.AnoPlc_infe
			End If
			If Not Me.IsColumnNull("ContaPlc_infe") Then
			objInfoData.ContaPlc_infe=Me.ContaPlc_infe
			End If
		End If
		' With no current row, every member of this Info keeps its default.
		Return objInfoData
	End Function

	''' <summary>
	''' These names are also the parameter names without "@". GetInsertCommand relies on that
	''' match.
	''' </summary>
	<ComVisible(False)> 
	Public Class ColumnNames
	
		''' <summary>
		''' These are Const values, so they are compiled into any code that uses them. A change here
		''' needs those callers rebuilt.
		''' </summary>
		Public Const EmpresaNfe_infe As String = "EmpresaNfe_infe"
		Public Const Item_Infe As String = "Item_Infe"
		Public Const Valor_Infe As String = "Valor_Infe"
		''' <summary>
		''' Num_infe is the third key column, used by GetPrimaryKeyFields and by every key lookup.
		''' </summary>
		Public Const Num_infe As String = "Num_infe"
		Public Const NumServ_infe As String = "NumServ_infe"
		Public Const DescrServ_infe As String = "DescrServ_infe"
		Public Const Unid_infe As String = "Unid_infe"
		Public Const Qtde_infe As String = "Qtde_infe"
		Public Const ValUnit_infe As String = "ValUnit_infe"
		Public Const CalcImposto_infe As String = "CalcImposto_infe"
		Public Const CFOP_infe As String = "CFOP_infe"
		''' <summary>
		''' Tipo_infe is the column ValidaDadosNotNull checks.
		''' </summary>
		Public Const Tipo_infe As String = "Tipo_infe"
		Public Const NumSTPis_infe As String = "NumSTPis_infe"
		Public Const NumSTCofins_infe As String = "NumSTCofins_infe"
		Public Const ValBasePisCredito_infe As String = "ValBasePisCredito_infe"
		Public Const PorcPisCredito_infe As String = "PorcPisCredito_infe"
		Public Const ValPisCredito_infe As String = "ValPisCredito_infe"
		Public Const ValBaseCofinsCredito_infe As String = "ValBaseCofinsCredito_infe"
		Public Const PorcCofinsCredito_infe As String = "PorcCofinsCredito_infe"
		Public Const ValCofinsCredito_infe As String = "ValCofinsCredito_infe"
		Public Const NaturezaCredito_infe As String = "NaturezaCredito_infe"
		Public Const STPis_infe As String = "STPis_infe"
		Public Const STCofins_infe As String = "STCofins_infe"
		Public Const NumApi_infe As String = "NumApi_infe"
		Public Const NumMscPlc_infe As String = "NumMscPlc_infe"
		Public Const AnoPlc_infe As String = "AnoPlc_infe"
		''' <summary>
		''' Last of 27 constants. ItensNotaFiscalEntColumnNames exposes each one again for COM
		''' callers.
		''' </summary>
		Public Const ContaPlc_infe As String = "ContaPlc_infe"

	End Class
	
	''' <summary>
	''' Parameter definitions shared by the WHERE, aggregate, join and command code. Each
	''' property calls CriaADODBAParameter on every read; nothing is stored here.
	''' </summary>
	<ComVisible(false)> 
	Public Class Parameters
	
		Public Shared ReadOnly Property EmpresaNfe_infe As UAUADODB.Parameter
			Get
				' SmallInt pairs with the Int16 property: -32768 to 32767. Int pairs with
				' Int32 and TinyInt with Byte (0 to 255).
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNfe_infe", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Item_Infe As UAUADODB.Parameter
			Get
				' Same SmallInt type as the first key column.
				Return UAUADODBUtil.CriaADODBAParameter("@Item_Infe", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Valor_Infe As UAUADODB.Parameter
			Get
				' Amounts and quantities pass 18 and 6. The two rate parameters pass 18 and 15
				' instead.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_Infe", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		
		Public Shared ReadOnly Property Num_infe As UAUADODB.Parameter
			Get
				' The Int32 range runs from -2147483648 to 2147483647. The size argument of 0 is
				' passed as for the other fixed-size types.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_infe", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumServ_infe As UAUADODB.Parameter
			Get
				' The VarChar lengths here (10, 1000, 5, 7, 3, 2, 3, 25) are the limits passed
				' for each text column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumServ_infe", SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property DescrServ_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescrServ_infe", SqlDbType.VarChar, 1000)
			End Get
		End Property
		
		Public Shared ReadOnly Property Unid_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_infe", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Qtde_infe As UAUADODB.Parameter
			Get
				' The quantity uses the same Double, precision 18, scale 6 as the amount columns.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_infe", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValUnit_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValUnit_infe", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		
		Public Shared ReadOnly Property CalcImposto_infe As UAUADODB.Parameter
			Get
				' The size argument of 0 is passed here, as for the other integer types.
				Return UAUADODBUtil.CriaADODBAParameter("@CalcImposto_infe", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CFOP_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CFOP_infe", SqlDbType.VarChar, 7)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_infe As UAUADODB.Parameter
			Get
				' The limit of 3 characters is shared with STPis_infe and STCofins_infe.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_infe", SqlDbType.VarChar, 3)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumSTPis_infe As UAUADODB.Parameter
			Get
				' Int for both NumSTPis_infe and NumSTCofins_infe, matching their Int32
				' properties.
				Return UAUADODBUtil.CriaADODBAParameter("@NumSTPis_infe", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumSTCofins_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSTCofins_infe", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValBasePisCredito_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBasePisCredito_infe", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcPisCredito_infe As UAUADODB.Parameter
			Get
				' This is the only PIS parameter that passes 15 instead of 6.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcPisCredito_infe", DataTypeEnum.adDouble, 18, 15S)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValPisCredito_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValPisCredito_infe", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValBaseCofinsCredito_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCofinsCredito_infe", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcCofinsCredito_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcCofinsCredito_infe", DataTypeEnum.adDouble, 18, 15S)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCofinsCredito_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCofinsCredito_infe", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		
		Public Shared ReadOnly Property NaturezaCredito_infe As UAUADODB.Parameter
			Get
				' NaturezaCredito_infe is the narrowest text column, at 2 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@NaturezaCredito_infe", SqlDbType.VarChar, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property STPis_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@STPis_infe", SqlDbType.VarChar, 3)
			End Get
		End Property
		
		Public Shared ReadOnly Property STCofins_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@STCofins_infe", SqlDbType.VarChar, 3)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumApi_infe As UAUADODB.Parameter
			Get
				' NumApi_infe, NumMscPlc_infe and AnoPlc_infe are all SmallInt, matching their
				' Int16 properties.
				Return UAUADODBUtil.CriaADODBAParameter("@NumApi_infe", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumMscPlc_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMscPlc_infe", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AnoPlc_infe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AnoPlc_infe", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ContaPlc_infe As UAUADODB.Parameter
			Get
				' The last parameter. Its name without "@" must equal ColumnNames.ContaPlc_infe
				' for GetInsertCommand to pair them.
				Return UAUADODBUtil.CriaADODBAParameter("@ContaPlc_infe", SqlDbType.VarChar, 25)
			End Get
		End Property
		

	End Class	
	
	''' <summary>
	''' One Field slot per column, passed to GetField together with the column name.
	''' </summary>
	Private Class MyFields
    
		''' <summary>
		''' Each slot starts as Nothing and is handed to GetField on every typed property access.
		''' </summary>
		Public Property EmpresaNfe_infe As UAUADODB.Field
           Public Property Item_Infe As UAUADODB.Field
           Public Property Valor_Infe As UAUADODB.Field
           Public Property Num_infe As UAUADODB.Field
           Public Property NumServ_infe As UAUADODB.Field
           Public Property DescrServ_infe As UAUADODB.Field
           Public Property Unid_infe As UAUADODB.Field
           Public Property Qtde_infe As UAUADODB.Field
           Public Property ValUnit_infe As UAUADODB.Field
           Public Property CalcImposto_infe As UAUADODB.Field
           Public Property CFOP_infe As UAUADODB.Field
           Public Property Tipo_infe As UAUADODB.Field
           Public Property NumSTPis_infe As UAUADODB.Field
           Public Property NumSTCofins_infe As UAUADODB.Field
           Public Property ValBasePisCredito_infe As UAUADODB.Field
           Public Property PorcPisCredito_infe As UAUADODB.Field
           Public Property ValPisCredito_infe As UAUADODB.Field
           Public Property ValBaseCofinsCredito_infe As UAUADODB.Field
           Public Property PorcCofinsCredito_infe As UAUADODB.Field
           Public Property ValCofinsCredito_infe As UAUADODB.Field
           Public Property NaturezaCredito_infe As UAUADODB.Field
           Public Property STPis_infe As UAUADODB.Field
           Public Property STCofins_infe As UAUADODB.Field
           Public Property NumApi_infe As UAUADODB.Field
           Public Property NumMscPlc_infe As UAUADODB.Field
           Public Property AnoPlc_infe As UAUADODB.Field
           ''' <summary>
           ''' There are 27 slots, one for each entry in ColumnNames.
           ''' </summary>
           Public Property ContaPlc_infe As UAUADODB.Field

	End Class
	
	''' <summary>
	''' An instance field, so each entity object has its own slots and no two entities share them.
	''' </summary>
	Private fields As New MyFields()
	
	''' <summary>
	''' Every generated statement names this table through QuerySource: INSERT, DELETE, LoadAll
	''' and LoadByPrimaryKey.
	''' </summary>
	Public Sub New()
		' Set in the constructor, before any clause exists. The WHERE conditions pass QuerySource
		' when they register, so it is already in place.
		Me.QuerySource = "ItensNotaFiscalEnt"
	End Sub
	
	''' <summary>
	''' Overrides the base only to call it unchanged. The Info overload of AddNew calls
	''' MyBase.AddNew directly.
	''' </summary>
	Public Overrides Sub AddNew()
		' Delegates straight to the base. No defaults are set on the new row here.
		MyBase.AddNew()
		
	End Sub

	

	''' <summary>
	''' Reads every row of the table with no filter. Parameters is passed as Nothing because the
	''' SQL has no markers.
	''' </summary>
	Public Function LoadAll() As Boolean

		' A typed Nothing is passed to LoadFromSql, since this query has no parameters to bind.
		Dim parameters As ListDictionary = Nothing
		' The text reads "SELECT * FROM ItensNotaFiscalEnt", with the table name written without
		' brackets. The Boolean result comes straight from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function
	
	''' <summary>
	''' Loads at most the rows matching the three key values.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal EmpresaNfe_infe As Int16, ByVal Item_Infe As Int16, ByVal Num_infe As Int32) As Boolean

		' A ListDictionary keeps insertion order, so the three parameters stay in key order.
		Dim listParameters As ListDictionary = New ListDictionary()
		' Stays empty until the predicate is fetched below.
		Dim sWhere As String = ""
		' Parameters are added in the same order as GetPrimaryKeyFields lists the key columns.
		listParameters.Add(_ItensNotaFiscalEnt.Parameters.EmpresaNfe_infe, EmpresaNfe_infe)
		' Each entry pairs a fresh parameter with the value to bind. Here that is the Int16
		' argument Item_Infe.
		listParameters.Add(_ItensNotaFiscalEnt.Parameters.Item_Infe, Item_Infe)
		' Num_infe is added last, as the third key column.
		listParameters.Add(_ItensNotaFiscalEnt.Parameters.Num_infe, Num_infe)

		' The SQL starts with declarations for these parameters, then the SELECT.
		Dim sqlCriaParam As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' sWhere is still empty here, so this text ends in "WHERE ". The key predicate is
		' appended in the return statement below.
		sqlCriaParam += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sWhere
		' The predicate text comes from the base class and is joined to the SELECT in the return
		' statement.
		sWhere = MyBase.GetWherePrimaryKey()
		' The query text is the declarations, the SELECT ending in "WHERE ", and the
		' primary-key predicate, in that order.
		Return MyBase.LoadFromSql(sqlCriaParam & sWhere, listParameters, CommandTypeEnum.adCmdText)

	End Function
	
	#Region " Properties "

	''' <summary>
	''' Typed column accessors on the current row. The Int16, Int32, Byte and Double types match
	''' the parameter types declared in Parameters.
	''' </summary>
	Public Overridable Property EmpresaNfe_infe() As Int16
		Get
			' GetField receives both the cached slot and the column name. GetShort converts the
			' field to Int16.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaNfe_infe, "EmpresaNfe_infe"))
		End Get
		Set(ByVal Value As Int16)
			' SetShort writes to the current row. What happens with no current row is decided in
			' the base class.
			MyBase.SetShort(MyBase.GetField(fields.EmpresaNfe_infe, "EmpresaNfe_infe"), Value)
		End Set
	End Property

	Public Overridable Property Item_Infe() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Item_Infe, "Item_Infe"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Item_Infe, "Item_Infe"), Value)
		End Set
	End Property

	Public Overridable Property Valor_Infe() As Double
		Get
			' Getters on nullable Double columns do not check for null. GetDouble decides what a
			' null field returns.
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Infe, "Valor_Infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_Infe, "Valor_Infe"), Value)
		End Set
	End Property

	Public Overridable Property Num_infe() As Int32
		Get
			' Num_infe is read as Int32 through GetInteger, matching its Int parameter.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_infe, "Num_infe"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_infe, "Num_infe"), Value)
		End Set
	End Property

	Public Overridable Property NumServ_infe() As String
		Get
			' Text columns go through GetString and SetString, with the limit set by the
			' Parameters entry.
			Return MyBase.GetString(MyBase.GetField(fields.NumServ_infe, "NumServ_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NumServ_infe, "NumServ_infe"), Value)
		End Set
	End Property

	Public Overridable Property DescrServ_infe() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescrServ_infe, "DescrServ_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescrServ_infe, "DescrServ_infe"), Value)
		End Set
	End Property

	Public Overridable Property Unid_infe() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Unid_infe, "Unid_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Unid_infe, "Unid_infe"), Value)
		End Set
	End Property

	Public Overridable Property Qtde_infe() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_infe, "Qtde_infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_infe, "Qtde_infe"), Value)
		End Set
	End Property

	Public Overridable Property ValUnit_infe() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValUnit_infe, "ValUnit_infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValUnit_infe, "ValUnit_infe"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte holds 0 to 255, matching the TinyInt parameter.
	''' </summary>
	Public Overridable Property CalcImposto_infe() As Byte
		Get
			' Reads the flag through GetByte, so the value seen is at most 255.
			Return MyBase.GetByte(MyBase.GetField(fields.CalcImposto_infe, "CalcImposto_infe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CalcImposto_infe, "CalcImposto_infe"), Value)
		End Set
	End Property

	Public Overridable Property CFOP_infe() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CFOP_infe, "CFOP_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CFOP_infe, "CFOP_infe"), Value)
		End Set
	End Property

	Public Overridable Property Tipo_infe() As String
		Get
			' Tipo_infe is read like any text column. The rule that it is required is enforced
			' only by ValidaDadosNotNull.
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_infe, "Tipo_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_infe, "Tipo_infe"), Value)
		End Set
	End Property

	Public Overridable Property NumSTPis_infe() As Int32
		Get
			' Int32 column, read through GetInteger.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSTPis_infe, "NumSTPis_infe"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumSTPis_infe, "NumSTPis_infe"), Value)
		End Set
	End Property

	Public Overridable Property NumSTCofins_infe() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSTCofins_infe, "NumSTCofins_infe"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumSTCofins_infe, "NumSTCofins_infe"), Value)
		End Set
	End Property

	Public Overridable Property ValBasePisCredito_infe() As Double
		Get
			' The credit base, rate and value columns from here on are all Double and follow the
			' same pattern.
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBasePisCredito_infe, "ValBasePisCredito_infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBasePisCredito_infe, "ValBasePisCredito_infe"), Value)
		End Set
	End Property

	Public Overridable Property PorcPisCredito_infe() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcPisCredito_infe, "PorcPisCredito_infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcPisCredito_infe, "PorcPisCredito_infe"), Value)
		End Set
	End Property

	Public Overridable Property ValPisCredito_infe() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValPisCredito_infe, "ValPisCredito_infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValPisCredito_infe, "ValPisCredito_infe"), Value)
		End Set
	End Property

	Public Overridable Property ValBaseCofinsCredito_infe() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCofinsCredito_infe, "ValBaseCofinsCredito_infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBaseCofinsCredito_infe, "ValBaseCofinsCredito_infe"), Value)
		End Set
	End Property

	Public Overridable Property PorcCofinsCredito_infe() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcCofinsCredito_infe, "PorcCofinsCredito_infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcCofinsCredito_infe, "PorcCofinsCredito_infe"), Value)
		End Set
	End Property

	Public Overridable Property ValCofinsCredito_infe() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCofinsCredito_infe, "ValCofinsCredito_infe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCofinsCredito_infe, "ValCofinsCredito_infe"), Value)
		End Set
	End Property

	Public Overridable Property NaturezaCredito_infe() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NaturezaCredito_infe, "NaturezaCredito_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NaturezaCredito_infe, "NaturezaCredito_infe"), Value)
		End Set
	End Property

	Public Overridable Property STPis_infe() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.STPis_infe, "STPis_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.STPis_infe, "STPis_infe"), Value)
		End Set
	End Property

	Public Overridable Property STCofins_infe() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.STCofins_infe, "STCofins_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.STCofins_infe, "STCofins_infe"), Value)
		End Set
	End Property

	Public Overridable Property NumApi_infe() As Int16
		Get
			' NumApi_infe is Int16, read through GetShort like the key columns.
			Return MyBase.GetShort(MyBase.GetField(fields.NumApi_infe, "NumApi_infe"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumApi_infe, "NumApi_infe"), Value)
		End Set
	End Property

	Public Overridable Property NumMscPlc_infe() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumMscPlc_infe, "NumMscPlc_infe"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumMscPlc_infe, "NumMscPlc_infe"), Value)
		End Set
	End Property

	Public Overridable Property AnoPlc_infe() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.AnoPlc_infe, "AnoPlc_infe"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.AnoPlc_infe, "AnoPlc_infe"), Value)
		End Set
	End Property

	Public Overridable Property ContaPlc_infe() As String
		Get
			' The last typed property. Every one of the 27 columns has exactly one typed accessor
			' in this region.
			Return MyBase.GetString(MyBase.GetField(fields.ContaPlc_infe, "ContaPlc_infe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ContaPlc_infe, "ContaPlc_infe"), Value)
		End Set
	End Property

	#End Region

	#Region " String Properties "

	''' <summary>
	''' String views of the columns: a null column reads as an empty string, and writing an
	''' empty string stores null. A text column therefore cannot hold an empty string through
	''' these properties.
	''' </summary>
	Public Overridable Property s_EmpresaNfe_infe() As String
		Get
			' The null test comes first, so the conversion below never runs on a null field.
			If MyBase.IsColumnNull("EmpresaNfe_infe") Then
				Return String.Empty
			Else
				' GetShortAsString formats the key value as text, for example 12 becomes "12".
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaNfe_infe, "EmpresaNfe_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			' Only an exact empty string becomes null. Other text goes through the typed
			' property, so it must convert to the column's type.
			If String.Empty = Value Then
				' For a key column such as EmpresaNfe_infe, this leaves the key null on the
				' current row.
				MyBase.SetColumnNull("EmpresaNfe_infe")
			Else
				' SetShortAsString converts the text, and the typed setter then stores the result,
				' so both the conversion and the write apply.
				Me.EmpresaNfe_infe = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_Infe() As String
		Get
			If MyBase.IsColumnNull("Item_Infe") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Item_Infe, "Item_Infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Item_Infe")
			Else
				Me.Item_Infe = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_Infe() As String
		Get
			If MyBase.IsColumnNull("Valor_Infe") Then
				Return String.Empty
			Else
				' The Double columns use GetDoubleAsString. How decimals are formatted is decided
				' there.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Infe, "Valor_Infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Valor_Infe")
			Else
				' A value that cannot be read as a Double fails in SetDoubleAsString before
				' anything is stored.
				Me.Valor_Infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_infe() As String
		Get
			If MyBase.IsColumnNull("Num_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_infe, "Num_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_infe")
			Else
				' The Int32 key is converted through SetIntegerAsString and written through the
				' typed Num_infe setter.
				Me.Num_infe = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumServ_infe() As String
		Get
			If MyBase.IsColumnNull("NumServ_infe") Then
				Return String.Empty
			Else
				' Text columns still pass through GetStringAsString, keeping the same shape as the
				' numeric properties.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumServ_infe, "NumServ_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumServ_infe")
			Else
				' A non-empty value is stored as given after SetStringAsString. Only exactly ""
				' maps to null.
				Me.NumServ_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescrServ_infe() As String
		Get
			If MyBase.IsColumnNull("DescrServ_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrServ_infe, "DescrServ_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DescrServ_infe")
			Else
				Me.DescrServ_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Unid_infe() As String
		Get
			If MyBase.IsColumnNull("Unid_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_infe, "Unid_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Unid_infe")
			Else
				Me.Unid_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Qtde_infe() As String
		Get
			If MyBase.IsColumnNull("Qtde_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_infe, "Qtde_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Qtde_infe")
			Else
				Me.Qtde_infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValUnit_infe() As String
		Get
			If MyBase.IsColumnNull("ValUnit_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValUnit_infe, "ValUnit_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValUnit_infe")
			Else
				Me.ValUnit_infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CalcImposto_infe() As String
		Get
			If MyBase.IsColumnNull("CalcImposto_infe") Then
				Return String.Empty
			Else
				' The flag is formatted through GetByteAsString.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CalcImposto_infe, "CalcImposto_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CalcImposto_infe")
			Else
				' The text must convert to a Byte, so it must name a value from 0 to 255.
				Me.CalcImposto_infe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CFOP_infe() As String
		Get
			If MyBase.IsColumnNull("CFOP_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CFOP_infe, "CFOP_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CFOP_infe")
			Else
				Me.CFOP_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_infe() As String
		Get
			If MyBase.IsColumnNull("Tipo_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_infe, "Tipo_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				' Writing "" here stores null in the required Tipo_infe column on the row.
				' ValidaDadosNotNull checks only the Info objects passed to AddNew, Insert and
				' Alter.
				MyBase.SetColumnNull("Tipo_infe")
			Else
				Me.Tipo_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSTPis_infe() As String
		Get
			If MyBase.IsColumnNull("NumSTPis_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTPis_infe, "NumSTPis_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumSTPis_infe")
			Else
				Me.NumSTPis_infe = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSTCofins_infe() As String
		Get
			If MyBase.IsColumnNull("NumSTCofins_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTCofins_infe, "NumSTCofins_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumSTCofins_infe")
			Else
				Me.NumSTCofins_infe = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBasePisCredito_infe() As String
		Get
			If MyBase.IsColumnNull("ValBasePisCredito_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBasePisCredito_infe, "ValBasePisCredito_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValBasePisCredito_infe")
			Else
				Me.ValBasePisCredito_infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcPisCredito_infe() As String
		Get
			If MyBase.IsColumnNull("PorcPisCredito_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcPisCredito_infe, "PorcPisCredito_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("PorcPisCredito_infe")
			Else
				' The rate column uses the same Double conversions as the amount columns.
				Me.PorcPisCredito_infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValPisCredito_infe() As String
		Get
			If MyBase.IsColumnNull("ValPisCredito_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPisCredito_infe, "ValPisCredito_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValPisCredito_infe")
			Else
				Me.ValPisCredito_infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseCofinsCredito_infe() As String
		Get
			If MyBase.IsColumnNull("ValBaseCofinsCredito_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseCofinsCredito_infe, "ValBaseCofinsCredito_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValBaseCofinsCredito_infe")
			Else
				Me.ValBaseCofinsCredito_infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcCofinsCredito_infe() As String
		Get
			If MyBase.IsColumnNull("PorcCofinsCredito_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcCofinsCredito_infe, "PorcCofinsCredito_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("PorcCofinsCredito_infe")
			Else
				Me.PorcCofinsCredito_infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCofinsCredito_infe() As String
		Get
			If MyBase.IsColumnNull("ValCofinsCredito_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCofinsCredito_infe, "ValCofinsCredito_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValCofinsCredito_infe")
			Else
				Me.ValCofinsCredito_infe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NaturezaCredito_infe() As String
		Get
			If MyBase.IsColumnNull("NaturezaCredito_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NaturezaCredito_infe, "NaturezaCredito_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NaturezaCredito_infe")
			Else
				Me.NaturezaCredito_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_STPis_infe() As String
		Get
			If MyBase.IsColumnNull("STPis_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.STPis_infe, "STPis_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("STPis_infe")
			Else
				Me.STPis_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_STCofins_infe() As String
		Get
			If MyBase.IsColumnNull("STCofins_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.STCofins_infe, "STCofins_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("STCofins_infe")
			Else
				Me.STCofins_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumApi_infe() As String
		Get
			If MyBase.IsColumnNull("NumApi_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumApi_infe, "NumApi_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumApi_infe")
			Else
				' NumApi_infe converts through SetShortAsString, like the key columns.
				Me.NumApi_infe = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMscPlc_infe() As String
		Get
			If MyBase.IsColumnNull("NumMscPlc_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumMscPlc_infe, "NumMscPlc_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumMscPlc_infe")
			Else
				Me.NumMscPlc_infe = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AnoPlc_infe() As String
		Get
			If MyBase.IsColumnNull("AnoPlc_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.AnoPlc_infe, "AnoPlc_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("AnoPlc_infe")
			Else
				Me.AnoPlc_infe = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContaPlc_infe() As String
		Get
			If MyBase.IsColumnNull("ContaPlc_infe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaPlc_infe, "ContaPlc_infe"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ContaPlc_infe")
			Else
				' The last string property, covering the 27th column.
				Me.ContaPlc_infe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#End Region
	
	'############################BO				
	Private _ItensNotaFiscalEntColumnNames As ItensNotaFiscalEntColumnNames

	''' <summary>
	''' Created on first call and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensNotaFiscalEntColumnNames
		' Created once per entity on the first call. Later calls return the same object.
		If _ItensNotaFiscalEntColumnNames Is Nothing Then
			_ItensNotaFiscalEntColumnNames = New ItensNotaFiscalEntColumnNames()
		End If
		' The cached object holds no state. It only forwards the ColumnNames constants.
		Return _ItensNotaFiscalEntColumnNames
	End Function
	
	''' <summary>
	''' Exposed to COM, unlike the ComVisible(False) nested classes. COM callers read column
	''' names through this class.
	''' </summary>
	<ComClass()>
	Public Class ItensNotaFiscalEntColumnNames
	
	
		''' <summary>
		''' Each property returns the matching ColumnNames constant, so COM callers and .NET callers
		''' see the same names.
		''' </summary>
		Public ReadOnly Property EmpresaNfe_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.EmpresaNfe_infe
			End Get
		End Property
	
		Public ReadOnly Property Item_Infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.Item_Infe
			End Get
		End Property
	
		Public ReadOnly Property Valor_Infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.Valor_Infe
			End Get
		End Property
	
		Public ReadOnly Property Num_infe() As String
			Get
			
			' Num_infe, the third key column, exposed under the same name.
			Return _ItensNotaFiscalEnt.ColumnNames.Num_infe
			End Get
		End Property
	
		Public ReadOnly Property NumServ_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.NumServ_infe
			End Get
		End Property
	
		Public ReadOnly Property DescrServ_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.DescrServ_infe
			End Get
		End Property
	
		Public ReadOnly Property Unid_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.Unid_infe
			End Get
		End Property
	
		Public ReadOnly Property Qtde_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.Qtde_infe
			End Get
		End Property
	
		Public ReadOnly Property ValUnit_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.ValUnit_infe
			End Get
		End Property
	
		Public ReadOnly Property CalcImposto_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.CalcImposto_infe
			End Get
		End Property
	
		Public ReadOnly Property CFOP_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.CFOP_infe
			End Get
		End Property
	
		Public ReadOnly Property Tipo_infe() As String
			Get
			
			' Exposes Tipo_infe, the column ValidaDadosNotNull checks.
			Return _ItensNotaFiscalEnt.ColumnNames.Tipo_infe
			End Get
		End Property
	
		Public ReadOnly Property NumSTPis_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.NumSTPis_infe
			End Get
		End Property
	
		Public ReadOnly Property NumSTCofins_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.NumSTCofins_infe
			End Get
		End Property
	
		Public ReadOnly Property ValBasePisCredito_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.ValBasePisCredito_infe
			End Get
		End Property
	
		Public ReadOnly Property PorcPisCredito_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.PorcPisCredito_infe
			End Get
		End Property
	
		Public ReadOnly Property ValPisCredito_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.ValPisCredito_infe
			End Get
		End Property
	
		Public ReadOnly Property ValBaseCofinsCredito_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.ValBaseCofinsCredito_infe
			End Get
		End Property
	
		Public ReadOnly Property PorcCofinsCredito_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.PorcCofinsCredito_infe
			End Get
		End Property
	
		Public ReadOnly Property ValCofinsCredito_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.ValCofinsCredito_infe
			End Get
		End Property
	
		Public ReadOnly Property NaturezaCredito_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.NaturezaCredito_infe
			End Get
		End Property
	
		Public ReadOnly Property STPis_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.STPis_infe
			End Get
		End Property
	
		Public ReadOnly Property STCofins_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.STCofins_infe
			End Get
		End Property
	
		Public ReadOnly Property NumApi_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.NumApi_infe
			End Get
		End Property
	
		Public ReadOnly Property NumMscPlc_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.NumMscPlc_infe
			End Get
		End Property
	
		Public ReadOnly Property AnoPlc_infe() As String
			Get
			
			Return _ItensNotaFiscalEnt.ColumnNames.AnoPlc_infe
			End Get
		End Property
	
		Public ReadOnly Property ContaPlc_infe() As String
			Get
			
			' The last of the 27 forwarding properties, one for each constant in ColumnNames.
			Return _ItensNotaFiscalEnt.ColumnNames.ContaPlc_infe
			End Get
		End Property
	

	End Class

	'###########################COM

End Class
