' Builds column-by-column filter conditions and aggregate parameters for an entity that uses SQL
' Server data access. On the where side, each cached property of WhereClause asks
' TearOffWhereParameter for a condition. Each TearOffWhereParameter getter creates an equality
' WhereParameter and registers it with the entity's Query under its QuerySource. The cache fields
' limit that registration to once per column, and WhereClauseReset clears both the caches and the
' query's list so a new set of conditions can be built. On the aggregate side, AggregateClause
' creates one TearOffAggregateParameter when first needed and caches one AggregateParameter per
' column in the same way.
Imports System
Imports System.Data.SqlClient

#Region ".NET Framework Data Provider for Microsoft SQL Server"
Imports System.Data.SqlTypes
#End Region

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _ItensNotaFiscal
	Inherits SqlClientEntity

#Region "Where Clause"
   Partial Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Builds one equality condition per column. Each property read creates a new
	''' WhereParameter and registers it with the entity's query before returning it. Reading the
	''' same property twice therefore adds two separate conditions on that column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffWhereParameter

		''' <summary>
		''' The clause is kept only to reach its entity's Query and QuerySource. The tear-off
		''' itself holds no conditions.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			' Only the clause reference is stored. The entity, its Query and its QuerySource are
			' looked up through it on each property read, not captured here, so every read goes to
			' whatever _entity the clause holds at that moment.
			Me._clause = clause
		End Sub

		''' <summary>
		''' The column-name string and the Parameters member must refer to the same column. A
		''' property that changes only one of them would build a condition whose name and parameter
		''' definition disagree.
		''' </summary>
		Public ReadOnly Property EmpresaNf_inf() As WhereParameter
			Get
				' Every condition starts with the Equal operand against the column's parameter
				' definition. Nothing here sets a comparison value.
				Dim where As WhereParameter = New WhereParameter("EmpresaNf_inf", Parameters.EmpresaNf_inf, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, so merely reading the property
				' changes the query. A read used only for inspection still leaves a condition
				' behind.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' Returned so the caller can finish setting up the condition. The getter leaves it
				' exactly as the constructor built it, apart from the registration above.
				Return where
			End Get
		End Property

		''' <summary>
		''' Same pattern as EmpresaNf_inf: a new equality condition, registered before it is
		''' returned, on every read.
		''' </summary>
		Public ReadOnly Property Num_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Num_inf", Parameters.Num_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Each tear-off property touches only its own column, so reading Unid_inf adds nothing for
		''' any other column.
		''' </summary>
		Public ReadOnly Property Unid_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Unid_inf", Parameters.Unid_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Reading this twice in one expression, for example to set two values, registers two
		''' separate Qtde_inf conditions, not one shared condition.
		''' </summary>
		Public ReadOnly Property Qtde_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Qtde_inf", Parameters.Qtde_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Desc_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Desc_inf", Parameters.Desc_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Every getter passes the same QuerySource from the entity, so all conditions built by
		''' this tear-off are registered against that one source.
		''' </summary>
		Public ReadOnly Property NumNf_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumNf_inf", Parameters.NumNf_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumServ_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumServ_inf", Parameters.NumServ_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescrServ_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DescrServ_inf", Parameters.DescrServ_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Like the others, this hard-codes Operand.Equal. Any other comparison has to be changed
		''' on the returned object after registration.
		''' </summary>
		Public ReadOnly Property ValTotServ_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValTotServ_inf", Parameters.ValTotServ_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalcImposto_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CalcImposto_inf", Parameters.CalcImposto_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The string must match the Parameters member exactly. Both say CFOP_inf here, with the
		''' same capitalisation.
		''' </summary>
		Public ReadOnly Property CFOP_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CFOP_inf", Parameters.CFOP_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValUnit_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValUnit_inf", Parameters.ValUnit_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' No value check happens here. Building and registering the condition cannot depend on
		''' anything the caller later assigns to it.
		''' </summary>
		Public ReadOnly Property Tipo_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Tipo_inf", Parameters.Tipo_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTPis_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumSTPis_inf", Parameters.NumSTPis_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTCofins_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumSTCofins_inf", Parameters.NumSTCofins_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Tax-base columns follow the same rule as every other column: one read adds one
		''' condition.
		''' </summary>
		Public ReadOnly Property ValBasePisDebito_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBasePisDebito_inf", Parameters.ValBasePisDebito_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcPisDebito_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcPisDebito_inf", Parameters.PorcPisDebito_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPisDebito_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValPisDebito_inf", Parameters.ValPisDebito_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsDebito_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseCofinsDebito_inf", Parameters.ValBaseCofinsDebito_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCofinsDebito_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcCofinsDebito_inf", Parameters.PorcCofinsDebito_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCofinsDebito_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValCofinsDebito_inf", Parameters.ValCofinsDebito_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The order in which callers read these properties is the order in which AddWhereParemeter
		''' receives the conditions.
		''' </summary>
		Public ReadOnly Property STPis_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("STPis_inf", Parameters.STPis_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property STCofins_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("STCofins_inf", Parameters.STCofins_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDesconto_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValDesconto_inf", Parameters.ValDesconto_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same pattern. The query gains one condition each time this getter runs.
		''' </summary>
		Public ReadOnly Property ValBaseCalculoISS_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseCalculoISS_inf", Parameters.ValBaseCalculoISS_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcISS_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcISS_inf", Parameters.PorcISS_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValISS_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValISS_inf", Parameters.ValISS_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcISSRetido_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcISSRetido_inf", Parameters.PorcISSRetido_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValISSRetido_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValISSRetido_inf", Parameters.ValISSRetido_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Each WhereParameter is a new instance, so two reads never hand out the same object.
		''' </summary>
		Public ReadOnly Property NumApi_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumApi_inf", Parameters.NumApi_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMscPlc_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumMscPlc_inf", Parameters.NumMscPlc_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AnoPlc_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AnoPlc_inf", Parameters.AnoPlc_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Last column of the tear-off. A new column needs a property here, a cached property and
		''' field in WhereClause, and a line in WhereClauseReset.
		''' </summary>
		Public ReadOnly Property ContaPlc_inf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ContaPlc_inf", Parameters.ContaPlc_inf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' Returns after registration. If AddWhereParemeter throws, the condition is not
				' returned, and nothing in this getter undoes a partial registration.
				Return where
			End Get
		End Property


		''' <summary>
		''' Set only by the constructor and dereferenced by every property. A tear-off built
		''' with Nothing fails on its first property read.
		''' </summary>
		Private _clause As WhereClause
	End Class

#End Region	

	''' <summary>
	''' The first read registers a condition through TearOff and caches it. Later reads return
	''' that same condition without registering again. Through these properties a column gets at
	''' most one condition until WhereClauseReset clears the cache. To filter one column twice,
	''' for example with a lower and an upper bound, read the TearOff property directly, since
	''' it registers a new condition on every read.
	''' </summary>
	Public ReadOnly Property PorcCofinsDebito_inf() As WhereParameter 
		Get
			' Nothing means no condition for this column has been registered since the last
			' reset.
			If _PorcCofinsDebito_inf_W Is Nothing Then
				' Delegating to TearOff is what registers the condition. The assignment only
				' remembers it, so the query gains exactly one condition on this first read.
				_PorcCofinsDebito_inf_W = TearOff.PorcCofinsDebito_inf
			End If
			' On every later read this is the cached instance, and the query is not touched.
			Return _PorcCofinsDebito_inf_W
		End Get
	End Property
	''' <summary>
	''' Each column has its own cache field, so reading this property never registers or caches a
	''' condition for another column.
	''' </summary>
	Public ReadOnly Property ValCofinsDebito_inf() As WhereParameter 
		Get
			If _ValCofinsDebito_inf_W Is Nothing Then
				_ValCofinsDebito_inf_W = TearOff.ValCofinsDebito_inf
			End If
			Return _ValCofinsDebito_inf_W
		End Get
	End Property
	Public ReadOnly Property STPis_inf() As WhereParameter 
		Get
			If _STPis_inf_W Is Nothing Then
				_STPis_inf_W = TearOff.STPis_inf
			End If
			Return _STPis_inf_W
		End Get
	End Property
	Public ReadOnly Property STCofins_inf() As WhereParameter 
		Get
			If _STCofins_inf_W Is Nothing Then
				_STCofins_inf_W = TearOff.STCofins_inf
			End If
			Return _STCofins_inf_W
		End Get
	End Property
	''' <summary>
	''' Same lazy pattern. The first read after construction or after WhereClauseReset registers a
	''' condition, and later reads reuse it.
	''' </summary>
	Public ReadOnly Property ValDesconto_inf() As WhereParameter 
		Get
			If _ValDesconto_inf_W Is Nothing Then
				_ValDesconto_inf_W = TearOff.ValDesconto_inf
			End If
			Return _ValDesconto_inf_W
		End Get
	End Property
	Public ReadOnly Property ValBaseCalculoISS_inf() As WhereParameter 
		Get
			If _ValBaseCalculoISS_inf_W Is Nothing Then
				_ValBaseCalculoISS_inf_W = TearOff.ValBaseCalculoISS_inf
			End If
			Return _ValBaseCalculoISS_inf_W
		End Get
	End Property
	''' <summary>
	''' Example: reading PorcISS_inf three times registers one condition and returns the same object
	''' each time, while reading TearOff.PorcISS_inf three times registers three conditions.
	''' </summary>
	Public ReadOnly Property PorcISS_inf() As WhereParameter 
		Get
			If _PorcISS_inf_W Is Nothing Then
				_PorcISS_inf_W = TearOff.PorcISS_inf
			End If
			Return _PorcISS_inf_W
		End Get
	End Property
	Public ReadOnly Property ValISS_inf() As WhereParameter 
		Get
			If _ValISS_inf_W Is Nothing Then
				_ValISS_inf_W = TearOff.ValISS_inf
			End If
			Return _ValISS_inf_W
		End Get
	End Property
	Public ReadOnly Property PorcISSRetido_inf() As WhereParameter 
		Get
			If _PorcISSRetido_inf_W Is Nothing Then
				_PorcISSRetido_inf_W = TearOff.PorcISSRetido_inf
			End If
			Return _PorcISSRetido_inf_W
		End Get
	End Property
	Public ReadOnly Property ValISSRetido_inf() As WhereParameter 
		Get
			If _ValISSRetido_inf_W Is Nothing Then
				_ValISSRetido_inf_W = TearOff.ValISSRetido_inf
			End If
			Return _ValISSRetido_inf_W
		End Get
	End Property
	''' <summary>
	''' Same pattern. A condition is only registered when this cache field is still Nothing.
	''' </summary>
	Public ReadOnly Property NumApi_inf() As WhereParameter 
		Get
			If _NumApi_inf_W Is Nothing Then
				_NumApi_inf_W = TearOff.NumApi_inf
			End If
			Return _NumApi_inf_W
		End Get
	End Property
	Public ReadOnly Property NumMscPlc_inf() As WhereParameter 
		Get
			If _NumMscPlc_inf_W Is Nothing Then
				_NumMscPlc_inf_W = TearOff.NumMscPlc_inf
			End If
			Return _NumMscPlc_inf_W
		End Get
	End Property
	Public ReadOnly Property AnoPlc_inf() As WhereParameter 
		Get
			If _AnoPlc_inf_W Is Nothing Then
				_AnoPlc_inf_W = TearOff.AnoPlc_inf
			End If
			Return _AnoPlc_inf_W
		End Get
	End Property
	''' <summary>
	''' Last cached where-property in this file. It pairs with the cache line for ContaPlc_inf in
	''' WhereClauseReset.
	''' </summary>
	Public ReadOnly Property ContaPlc_inf() As WhereParameter 
		Get
			If _ContaPlc_inf_W Is Nothing Then
				_ContaPlc_inf_W = TearOff.ContaPlc_inf
			End If
			' The returned object is the one held in the cache, so later reads hand back this same
			' condition until a reset.
			Return _ContaPlc_inf_W
		End Get
	End Property

       ''' <summary>
       ''' Drops every cached condition and then empties the query's condition list. Both halves
       ''' are needed. Flushing alone would leave the properties returning conditions the query no
       ''' longer holds, so changes made to them would not reach the query. Clearing the cache
       ''' alone would leave the old conditions in the query, and the next property read would add
       ''' a second condition beside each one.
       ''' </summary>
       Public Sub WhereClauseReset()

           ' Each column has its own cache field. A column added later needs its line here, or
           ' its property keeps returning a condition that the flush below has removed from the
           ' query.
           _EmpresaNf_inf_W = Nothing
           ' The cache lines follow the tear-off's column order, so a column that has no line here
           ' is easy to spot.
           _Num_inf_W = Nothing
           _Unid_inf_W = Nothing
           _Qtde_inf_W = Nothing
           _Desc_inf_W = Nothing
           _NumNf_inf_W = Nothing
           _NumServ_inf_W = Nothing
           _DescrServ_inf_W = Nothing
           _ValTotServ_inf_W = Nothing
           _CalcImposto_inf_W = Nothing
           _CFOP_inf_W = Nothing
           _ValUnit_inf_W = Nothing
           _Tipo_inf_W = Nothing
           _NumSTPis_inf_W = Nothing
           _NumSTCofins_inf_W = Nothing
           _ValBasePisDebito_inf_W = Nothing
           _PorcPisDebito_inf_W = Nothing
           _ValPisDebito_inf_W = Nothing
           _ValBaseCofinsDebito_inf_W = Nothing
           _PorcCofinsDebito_inf_W = Nothing
           _ValCofinsDebito_inf_W = Nothing
           _STPis_inf_W = Nothing
           _STCofins_inf_W = Nothing
           _ValDesconto_inf_W = Nothing
           _ValBaseCalculoISS_inf_W = Nothing
           _PorcISS_inf_W = Nothing
           _ValISS_inf_W = Nothing
           _PorcISSRetido_inf_W = Nothing
           _ValISSRetido_inf_W = Nothing
           _NumApi_inf_W = Nothing
           _NumMscPlc_inf_W = Nothing
           _AnoPlc_inf_W = Nothing
           ' Together with the line for EmpresaNf_inf above, these lines cover all thirty-three
           ' tear-off columns, one each.
           _ContaPlc_inf_W = Nothing
           ' Runs after every cache field is Nothing, so the next property read registers a fresh
           ' condition against an empty list.
           _entity.Query.FlushWhereParameters()

       End Sub

   End Class

#End Region	

#Region "Aggregate Clause"
   <System.Runtime.InteropServices.ComVisible(False)> _
   Partial Public Class AggregateClause

       ''' <summary>
       ''' Keeps the owning entity. No aggregate parameters exist until a property is read.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           ' Stored as given, with no check for Nothing. No TearOff or aggregate parameter is
           ' created yet.
           Me._entity = entity
       End Sub

	''' <summary>
	''' Created on first use and reused afterwards, so every cached property below draws from
	''' the same TearOffAggregateParameter bound to this clause.
	''' </summary>
	Public ReadOnly Property TearOff() As TearOffAggregateParameter
		Get
			' Creation is lazy. A clause whose aggregate properties are never read never builds a
			' TearOffAggregateParameter.
			If _tearOff Is Nothing Then
				' The tear-off is bound to this clause instance, not directly to the entity.
				_tearOff = New TearOffAggregateParameter(Me)
			End If
			' Later reads return the stored tear-off, so every aggregate property of this clause
			' shares the one instance.
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' The first read takes the parameter from TearOff and caches it. Later reads return the
	''' same instance and never call TearOff again, so whatever TearOff does per read happens
	''' once per column for this clause.
	''' </summary>
	Public ReadOnly Property EmpresaNf_inf() As AggregateParameter
		Get
			' Nothing means this column has not yet been requested on this clause.
			If _EmpresaNf_inf_W Is Nothing Then
				_EmpresaNf_inf_W = TearOff.EmpresaNf_inf
			End If
			' From the second read on, this returns the cached parameter without touching TearOff.
			Return _EmpresaNf_inf_W
		End Get
	End Property

	''' <summary>
	''' Same lazy pattern as EmpresaNf_inf, with its own cache field, so reading Num_inf caches
	''' nothing for other columns.
	''' </summary>
	Public ReadOnly Property Num_inf() As AggregateParameter
		Get
			If _Num_inf_W Is Nothing Then
				_Num_inf_W = TearOff.Num_inf
			End If
			Return _Num_inf_W
		End Get
	End Property

	Public ReadOnly Property Unid_inf() As AggregateParameter
		Get
			If _Unid_inf_W Is Nothing Then
				_Unid_inf_W = TearOff.Unid_inf
			End If
			Return _Unid_inf_W
		End Get
	End Property

	Public ReadOnly Property Qtde_inf() As AggregateParameter
		Get
			If _Qtde_inf_W Is Nothing Then
				_Qtde_inf_W = TearOff.Qtde_inf
			End If
			Return _Qtde_inf_W
		End Get
	End Property

	Public ReadOnly Property Desc_inf() As AggregateParameter
		Get
			If _Desc_inf_W Is Nothing Then
				_Desc_inf_W = TearOff.Desc_inf
			End If
			Return _Desc_inf_W
		End Get
	End Property

	''' <summary>
	''' Each column caches independently. Requesting NumNf_inf after Num_inf creates a second
	''' parameter instead of reusing the first.
	''' </summary>
	Public ReadOnly Property NumNf_inf() As AggregateParameter
		Get
			If _NumNf_inf_W Is Nothing Then
				_NumNf_inf_W = TearOff.NumNf_inf
			End If
			Return _NumNf_inf_W
		End Get
	End Property

	Public ReadOnly Property NumServ_inf() As AggregateParameter
		Get
			If _NumServ_inf_W Is Nothing Then
				_NumServ_inf_W = TearOff.NumServ_inf
			End If
			Return _NumServ_inf_W
		End Get
	End Property

	Public ReadOnly Property DescrServ_inf() As AggregateParameter
		Get
			If _DescrServ_inf_W Is Nothing Then
				_DescrServ_inf_W = TearOff.DescrServ_inf
			End If
			Return _DescrServ_inf_W
		End Get
	End Property

	''' <summary>
	''' Same pattern. TearOff is read only while this column's field is still Nothing.
	''' </summary>
	Public ReadOnly Property ValTotServ_inf() As AggregateParameter
		Get
			If _ValTotServ_inf_W Is Nothing Then
				_ValTotServ_inf_W = TearOff.ValTotServ_inf
			End If
			Return _ValTotServ_inf_W
		End Get
	End Property

	Public ReadOnly Property CalcImposto_inf() As AggregateParameter
		Get
			If _CalcImposto_inf_W Is Nothing Then
				_CalcImposto_inf_W = TearOff.CalcImposto_inf
			End If
			Return _CalcImposto_inf_W
		End Get
	End Property

	Public ReadOnly Property CFOP_inf() As AggregateParameter
		Get
			If _CFOP_inf_W Is Nothing Then
				_CFOP_inf_W = TearOff.CFOP_inf
			End If
			Return _CFOP_inf_W
		End Get
	End Property

	Public ReadOnly Property ValUnit_inf() As AggregateParameter
		Get
			If _ValUnit_inf_W Is Nothing Then
				_ValUnit_inf_W = TearOff.ValUnit_inf
			End If
			Return _ValUnit_inf_W
		End Get
	End Property

	Public ReadOnly Property Tipo_inf() As AggregateParameter
		Get
			If _Tipo_inf_W Is Nothing Then
				_Tipo_inf_W = TearOff.Tipo_inf
			End If
			Return _Tipo_inf_W
		End Get
	End Property

	''' <summary>
	''' Same pattern. The first read stores whatever TearOff returns, and later reads return that
	''' stored value.
	''' </summary>
	Public ReadOnly Property NumSTPis_inf() As AggregateParameter
		Get
			If _NumSTPis_inf_W Is Nothing Then
				_NumSTPis_inf_W = TearOff.NumSTPis_inf
			End If
			Return _NumSTPis_inf_W
		End Get
	End Property

	Public ReadOnly Property NumSTCofins_inf() As AggregateParameter
		Get
			If _NumSTCofins_inf_W Is Nothing Then
				_NumSTCofins_inf_W = TearOff.NumSTCofins_inf
			End If
			Return _NumSTCofins_inf_W
		End Get
	End Property

	Public ReadOnly Property ValBasePisDebito_inf() As AggregateParameter
		Get
			If _ValBasePisDebito_inf_W Is Nothing Then
				_ValBasePisDebito_inf_W = TearOff.ValBasePisDebito_inf
			End If
			Return _ValBasePisDebito_inf_W
		End Get
	End Property

	Public ReadOnly Property PorcPisDebito_inf() As AggregateParameter
		Get
			If _PorcPisDebito_inf_W Is Nothing Then
				_PorcPisDebito_inf_W = TearOff.PorcPisDebito_inf
			End If
			Return _PorcPisDebito_inf_W
		End Get
	End Property

	''' <summary>
	''' Last cached aggregate property in this file. Its field is _ValPisDebito_inf_W below.
	''' </summary>
	Public ReadOnly Property ValPisDebito_inf() As AggregateParameter
		Get
			If _ValPisDebito_inf_W Is Nothing Then
				_ValPisDebito_inf_W = TearOff.ValPisDebito_inf
			End If
			' Returns the stored parameter, so changes a caller makes to it are seen by every
			' later reader of this property on the same clause.
			Return _ValPisDebito_inf_W
		End Get
	End Property

	''' <summary>
	''' Each field stays Nothing until its property is first read, and is then reused on every
	''' later read.
	''' </summary>
	Private _EmpresaNf_inf_W As AggregateParameter = Nothing
	Private _Num_inf_W As AggregateParameter = Nothing
	Private _Unid_inf_W As AggregateParameter = Nothing
	Private _Qtde_inf_W As AggregateParameter = Nothing
	Private _Desc_inf_W As AggregateParameter = Nothing
	Private _NumNf_inf_W As AggregateParameter = Nothing
	Private _NumServ_inf_W As AggregateParameter = Nothing
	Private _DescrServ_inf_W As AggregateParameter = Nothing
	Private _ValTotServ_inf_W As AggregateParameter = Nothing
	Private _CalcImposto_inf_W As AggregateParameter = Nothing
	Private _CFOP_inf_W As AggregateParameter = Nothing
	Private _ValUnit_inf_W As AggregateParameter = Nothing
	Private _Tipo_inf_W As AggregateParameter = Nothing
	Private _NumSTPis_inf_W As AggregateParameter = Nothing
	Private _NumSTCofins_inf_W As AggregateParameter = Nothing
	Private _ValBasePisDebito_inf_W As AggregateParameter = Nothing
	Private _PorcPisDebito_inf_W As AggregateParameter = Nothing
	Private _ValPisDebito_inf_W As AggregateParameter = Nothing
	''' <summary>
	''' Each field is filled only by the property of the same column name, through the Nothing check
	''' in that property.
	''' </summary>
	Private _ValBaseCofinsDebito_inf_W As AggregateParameter = Nothing
	Private _PorcCofinsDebito_inf_W As AggregateParameter = Nothing
	Private _ValCofinsDebito_inf_W As AggregateParameter = Nothing
	Private _STPis_inf_W As AggregateParameter = Nothing
	Private _STCofins_inf_W As AggregateParameter = Nothing
	Private _ValDesconto_inf_W As AggregateParameter = Nothing
	Private _ValBaseCalculoISS_inf_W As AggregateParameter = Nothing
	Private _PorcISS_inf_W As AggregateParameter = Nothing
	Private _ValISS_inf_W As AggregateParameter = Nothing
	Private _PorcISSRetido_inf_W As AggregateParameter = Nothing
	Private _ValISSRetido_inf_W As AggregateParameter = Nothing
	Private _NumApi_inf_W As AggregateParameter = Nothing
	Private _NumMscPlc_inf_W As AggregateParameter = Nothing
	Private _AnoPlc_inf_W As AggregateParameter = Nothing
	''' <summary>
	''' Thirty-three fields in all, one per column, in the same order as the where tear-off's
	''' properties.
	''' </summary>
	Private _ContaPlc_inf_W As AggregateParameter = Nothing

	''' <summary>
	''' Set once by the constructor and kept for the life of the clause.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' Nothing until the TearOff property is first read.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter

   End Class
#End Region	

End Class
