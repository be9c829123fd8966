' Builds aggregate parameters for the entity's query, one per column. The AggregateClause
' properties cache each parameter in a field, while the properties of TearOffAggregateParameter
' build a new parameter and register it with the query on every read. A cached property calls its
' TearOff member only while its field is Nothing. That member creates the AggregateParameter from
' a column-name literal and a Parameters member, then passes it to AddAggregateParameter on the
' entity's query. AggregateClauseReset must clear every cache field before the query's aggregate
' parameters are flushed, so that the next read registers a fresh parameter.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _UnidadePer
	Inherits SqlClientEntity

#Region "AggregateClause"
	Partial Public Class AggregateClause

	#Region "Aggregate Parameters"
		
		''' <summary>
		''' Reading a TearOff property builds a new AggregateParameter and adds it to the entity's
		''' query on every read. This property calls TearOff only while its field is Nothing, then
		''' returns the cached object. Reading C40_unid three times adds one parameter to the query;
		''' reading TearOff.C40_unid three times would add three.
		''' </summary>
		Public ReadOnly Property C40_unid() As AggregateParameter
			Get
				' The field stays set until AggregateClauseReset clears it. Until then every read
				' returns the object created on the first read, so changes a caller makes to that
				' object are seen by every later reader.
				If _C40_unid_W Is Nothing Then
					' If TearOff.C40_unid throws, this assignment never happens and the field
					' stays Nothing, so the next read calls TearOff again instead of returning a
					' half-built parameter.
					_C40_unid_W = TearOff.C40_unid
				End If
				' The returned object is the one already added to the query. Handing it out again
				' lets several callers configure one parameter rather than each adding their own.
				Return _C40_unid_W
			End Get
		End Property

		''' <summary>
		''' C41_unid through UnidadeVendidaDacao_unid follow the same rule as C40_unid. Each has its
		''' own field, which AggregateClauseReset must clear, and each reaches the query only
		''' through its TearOff property.
		''' </summary>
		Public ReadOnly Property C41_unid() As AggregateParameter
			Get
				' The test uses Is Nothing, a reference check. An already registered parameter is
				' never replaced here, whatever its state, until AggregateClauseReset clears the
				' field.
				If _C41_unid_W Is Nothing Then
					' The TearOff call and the AddAggregateParameter it makes both happen inside
					' this getter, so merely reading C41_unid, even to inspect it, puts a
					' parameter on the query.
					_C41_unid_W = TearOff.C41_unid
				End If
				' Every read after the first returns this same reference without touching the
				' query, so a read costs nothing once the field is filled.
				Return _C41_unid_W
			End Get
		End Property

		''' <summary>
		''' Parameters are registered in the order their fields are first filled, not the order the
		''' properties are declared. Reading C42_unid and then C41_unid adds C42_unid to the query
		''' first.
		''' </summary>
		Public ReadOnly Property C42_unid() As AggregateParameter
			Get
				If _C42_unid_W Is Nothing Then
					_C42_unid_W = TearOff.C42_unid
				End If
				Return _C42_unid_W
			End Get
		End Property

		''' <summary>
		''' C43_unid keeps its own field, so reading C42_unid has no effect on whether C43_unid has
		''' registered yet. Each column is cached on its own.
		''' </summary>
		Public ReadOnly Property C43_unid() As AggregateParameter
			Get
				If _C43_unid_W Is Nothing Then
					_C43_unid_W = TearOff.C43_unid
				End If
				Return _C43_unid_W
			End Get
		End Property

		''' <summary>
		''' A freshly constructed clause has all its fields at Nothing. The first read of C44_unid
		''' therefore always goes through TearOff, unless something else sets _C44_unid_W first.
		''' </summary>
		Public ReadOnly Property C44_unid() As AggregateParameter
			Get
				If _C44_unid_W Is Nothing Then
					_C44_unid_W = TearOff.C44_unid
				End If
				Return _C44_unid_W
			End Get
		End Property

		''' <summary>
		''' The getter has no argument, so one clause can hold at most one cached C45_unid parameter
		''' at a time. Two differently configured C45_unid parameters need the TearOff member, which
		''' adds one per read.
		''' </summary>
		Public ReadOnly Property C45_unid() As AggregateParameter
			Get
				If _C45_unid_W Is Nothing Then
					_C45_unid_W = TearOff.C45_unid
				End If
				Return _C45_unid_W
			End Get
		End Property

		''' <summary>
		''' The property name, its field and its TearOff member all use the same column name. A
		''' cached property wired to another column's TearOff member would register that other
		''' column under this name.
		''' </summary>
		Public ReadOnly Property Anexos_unid() As AggregateParameter
			Get
				If _Anexos_unid_W Is Nothing Then
					_Anexos_unid_W = TearOff.Anexos_unid
				End If
				Return _Anexos_unid_W
			End Get
		End Property

		''' <summary>
		''' Mixing the two paths adds two registrations. Reading TearOff.Identificador_unid adds one
		''' without caching it, and a later read of this property finds its field still Nothing and
		''' adds a second.
		''' </summary>
		Public ReadOnly Property Identificador_unid() As AggregateParameter
			Get
				If _Identificador_unid_W Is Nothing Then
					_Identificador_unid_W = TearOff.Identificador_unid
				End If
				Return _Identificador_unid_W
			End Get
		End Property

		''' <summary>
		''' A reference obtained before AggregateClauseReset is not refreshed by it. A read after
		''' the reset returns a different object, because the field was set to Nothing and TearOff
		''' is called again.
		''' </summary>
		Public ReadOnly Property UsrCad_unid() As AggregateParameter
			Get
				If _UsrCad_unid_W Is Nothing Then
					_UsrCad_unid_W = TearOff.UsrCad_unid
				End If
				Return _UsrCad_unid_W
			End Get
		End Property

		''' <summary>
		''' Reading, resetting and reading DataCad_unid again passes two distinct parameters to
		''' AddAggregateParameter: one before FlushAggregateParameters runs and one after it.
		''' </summary>
		Public ReadOnly Property DataCad_unid() As AggregateParameter
			Get
				If _DataCad_unid_W Is Nothing Then
					_DataCad_unid_W = TearOff.DataCad_unid
				End If
				Return _DataCad_unid_W
			End Get
		End Property

		''' <summary>
		''' The first read after construction or after AggregateClauseReset adds the ValPreco_unid
		''' parameter to the query. Later reads return that same object and add nothing.
		''' </summary>
		Public ReadOnly Property ValPreco_unid() As AggregateParameter
			Get
				If _ValPreco_unid_W Is Nothing Then
					_ValPreco_unid_W = TearOff.ValPreco_unid
				End If
				Return _ValPreco_unid_W
			End Get
		End Property

		''' <summary>
		''' FracaoIdeal_unid and FracaoIdealDecimal_unid have separate fields and separate TearOff
		''' members. Reading both adds two parameters, one for each column name.
		''' </summary>
		Public ReadOnly Property FracaoIdeal_unid() As AggregateParameter
			Get
				If _FracaoIdeal_unid_W Is Nothing Then
					_FracaoIdeal_unid_W = TearOff.FracaoIdeal_unid
				End If
				Return _FracaoIdeal_unid_W
			End Get
		End Property

		''' <summary>
		''' Like every cached property here, this one does no validation of its own. Whatever the
		''' TearOff member builds is stored and returned unchanged.
		''' </summary>
		Public ReadOnly Property NumObe_unid() As AggregateParameter
			Get
				If _NumObe_unid_W Is Nothing Then
					_NumObe_unid_W = TearOff.NumObe_unid
				End If
				Return _NumObe_unid_W
			End Get
		End Property

		''' <summary>
		''' ObjEspelhoTop_unid and ObjEspelhoLeft_unid cache independently. Reading only one leaves
		''' the other's field at Nothing and adds nothing for it.
		''' </summary>
		Public ReadOnly Property ObjEspelhoTop_unid() As AggregateParameter
			Get
				If _ObjEspelhoTop_unid_W Is Nothing Then
					_ObjEspelhoTop_unid_W = TearOff.ObjEspelhoTop_unid
				End If
				Return _ObjEspelhoTop_unid_W
			End Get
		End Property

		Public ReadOnly Property ObjEspelhoLeft_unid() As AggregateParameter
			Get
				If _ObjEspelhoLeft_unid_W Is Nothing Then
					_ObjEspelhoLeft_unid_W = TearOff.ObjEspelhoLeft_unid
				End If
				Return _ObjEspelhoLeft_unid_W
			End Get
		End Property

		''' <summary>
		''' If a cached property's field were left out of AggregateClauseReset, the property would
		''' return its old parameter after a reset and never register a new one.
		''' PorcentComissao_unid is cleared there.
		''' </summary>
		Public ReadOnly Property PorcentComissao_unid() As AggregateParameter
			Get
				If _PorcentComissao_unid_W Is Nothing Then
					_PorcentComissao_unid_W = TearOff.PorcentComissao_unid
				End If
				Return _PorcentComissao_unid_W
			End Get
		End Property

		''' <summary>
		''' Reading CodTipProd_unid twice and NumCategStatus_unid once adds two parameters in all,
		''' CodTipProd_unid first and NumCategStatus_unid second.
		''' </summary>
		Public ReadOnly Property CodTipProd_unid() As AggregateParameter
			Get
				If _CodTipProd_unid_W Is Nothing Then
					_CodTipProd_unid_W = TearOff.CodTipProd_unid
				End If
				Return _CodTipProd_unid_W
			End Get
		End Property

		Public ReadOnly Property NumCategStatus_unid() As AggregateParameter
			Get
				If _NumCategStatus_unid_W Is Nothing Then
					_NumCategStatus_unid_W = TearOff.NumCategStatus_unid
				End If
				Return _NumCategStatus_unid_W
			End Get
		End Property

		Public ReadOnly Property FracaoIdealDecimal_unid() As AggregateParameter
			Get
				If _FracaoIdealDecimal_unid_W Is Nothing Then
					_FracaoIdealDecimal_unid_W = TearOff.FracaoIdealDecimal_unid
				End If
				Return _FracaoIdealDecimal_unid_W
			End Get
		End Property

		''' <summary>
		''' DataEntregaChaves_unid and DataReconhecimentoReceitaMapa_unid each go through a TearOff
		''' member of the same name, so the column string in each tear-off getter is what reaches
		''' the query.
		''' </summary>
		Public ReadOnly Property DataEntregaChaves_unid() As AggregateParameter
			Get
				If _DataEntregaChaves_unid_W Is Nothing Then
					_DataEntregaChaves_unid_W = TearOff.DataEntregaChaves_unid
				End If
				Return _DataEntregaChaves_unid_W
			End Get
		End Property

		Public ReadOnly Property DataReconhecimentoReceitaMapa_unid() As AggregateParameter
			Get
				If _DataReconhecimentoReceitaMapa_unid_W Is Nothing Then
					_DataReconhecimentoReceitaMapa_unid_W = TearOff.DataReconhecimentoReceitaMapa_unid
				End If
				Return _DataReconhecimentoReceitaMapa_unid_W
			End Get
		End Property

		''' <summary>
		''' A cached property added after this one needs three matching pieces: its own field, a
		''' TearOff member of the same name, and a line in AggregateClauseReset that sets the field
		''' to Nothing.
		''' </summary>
		Public ReadOnly Property UnidadeVendidaDacao_unid() As AggregateParameter
			Get
				If _UnidadeVendidaDacao_unid_W Is Nothing Then
					_UnidadeVendidaDacao_unid_W = TearOff.UnidadeVendidaDacao_unid
				End If
				Return _UnidadeVendidaDacao_unid_W
			End Get
		End Property
	#End Region	

		''' <summary>
		''' Clears the cached parameter of every property of this clause, then flushes the aggregate
		''' parameters held by the entity's query. After a reset, reading ValPreco_unid once adds
		''' exactly one new parameter, and reading it again adds none.
		''' </summary>
		Public Sub AggregateClauseReset()

		#Region "Aggregate Parameters"
			' Every field cached by a property of this clause has to be cleared here. A field left
			' out would keep returning its old AggregateParameter after a reset. Because the
			' property calls TearOff only when its field is Nothing, that parameter would never be
			' passed to AddAggregateParameter again.
			_Empresa_unid_W = Nothing
			' The order of these assignments makes no difference, since setting a field to Nothing
			' does not touch the query. Only the flush call below acts on the query.
			_Prod_unid_W = Nothing
			_NumPer_unid_W = Nothing
			_Obra_unid_W = Nothing
			_Qtde_unid_W = Nothing
			_Vendido_unid_W = Nothing
			_Codigo_Unid_W = Nothing
			_PorcentPr_Unid_W = Nothing
			_C1_unid_W = Nothing
			_C2_unid_W = Nothing
			_C3_unid_W = Nothing
			_C4_unid_W = Nothing
			_C5_unid_W = Nothing
			_C6_unid_W = Nothing
			_C7_unid_W = Nothing
			_C8_unid_W = Nothing
			_C9_unid_W = Nothing
			_C10_unid_W = Nothing
			_C11_unid_W = Nothing
			_C12_unid_W = Nothing
			_C13_unid_W = Nothing
			_C14_unid_W = Nothing
			_C15_unid_W = Nothing
			_C16_unid_W = Nothing
			_C17_unid_W = Nothing
			_C18_unid_W = Nothing
			_C19_unid_W = Nothing
			_C20_unid_W = Nothing
			_C21_unid_W = Nothing
			_C22_unid_W = Nothing
			_C23_unid_W = Nothing
			_C24_unid_W = Nothing
			_C25_unid_W = Nothing
			_C26_unid_W = Nothing
			_C27_unid_W = Nothing
			_C28_unid_W = Nothing
			_C29_unid_W = Nothing
			_C30_unid_W = Nothing
			_C31_unid_W = Nothing
			_C32_unid_W = Nothing
			_C33_unid_W = Nothing
			_C34_unid_W = Nothing
			_C35_unid_W = Nothing
			_C36_unid_W = Nothing
			_C37_unid_W = Nothing
			_C38_unid_W = Nothing
			_C39_unid_W = Nothing
			' From here down are the fields filled by the cached properties shown above. If
			' C40_unid was read before the reset, its next read calls TearOff.C40_unid a second
			' time since construction.
			_C40_unid_W = Nothing
			_C41_unid_W = Nothing
			_C42_unid_W = Nothing
			_C43_unid_W = Nothing
			_C44_unid_W = Nothing
			_C45_unid_W = Nothing
			_Anexos_unid_W = Nothing
			_Identificador_unid_W = Nothing
			_UsrCad_unid_W = Nothing
			_DataCad_unid_W = Nothing
			_ValPreco_unid_W = Nothing
			_FracaoIdeal_unid_W = Nothing
			_NumObe_unid_W = Nothing
			_ObjEspelhoTop_unid_W = Nothing
			_ObjEspelhoLeft_unid_W = Nothing
			_PorcentComissao_unid_W = Nothing
			_CodTipProd_unid_W = Nothing
			_NumCategStatus_unid_W = Nothing
			_FracaoIdealDecimal_unid_W = Nothing
			_DataEntregaChaves_unid_W = Nothing
			_DataReconhecimentoReceitaMapa_unid_W = Nothing
			' This is the last field cleared. A property whose field is not listed in this region
			' keeps its cached parameter across every reset.
			_UnidadeVendidaDacao_unid_W = Nothing
		#End Region	

			' This runs after every cached field is set to Nothing. Once the query is flushed, the
			' next read of any property above calls TearOff again and registers a fresh parameter
			' with the query.
			Me._entity.Query.FlushAggregateParameters()
		End Sub
		
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffAggregateParameter
		
			''' <summary>
			''' The clause is kept only to reach its entity's query. A Nothing clause is accepted
			''' here without complaint and fails with a NullReferenceException on the first property
			''' read.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' The clause reference is stored, not its entity. Each getter reads
				' Me._clause._entity at the moment it runs, so a parameter goes to whatever entity
				' the clause holds at that time.
				Me._clause = clause
			End Sub
		
	#Region "AggregateParameter TearOff's"

			''' <summary>
			''' This property is not cached. Each read constructs a new parameter and registers it
			''' with the query, so even a debugger evaluating this property adds one. Callers
			''' outside the clause should read the cached properties of AggregateClause instead.
			''' </summary>
			Public ReadOnly Property Empresa_unid() As AggregateParameter
				Get
					' The column name string and the Parameters member carry the same name. When a
					' column is renamed, both must change together here, in the matching cached
					' property of AggregateClause, in its field and in AggregateClauseReset.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_unid", Parameters.Empresa_unid)
					' Registration happens inside the getter, before the caller sees the
					' parameter. The object returned here is already added to the query whether or
					' not the caller goes on to use it.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' No exception handling surrounds the add. If AddAggregateParameter throws,
					' the exception reaches the caller and no parameter is returned.
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_unid() As AggregateParameter
				Get
					' The column-name literal is typed separately from the Parameters member. The
					' compiler checks only the member, so renaming it leaves this string unchanged
					' until it is edited by hand.
					Dim where As AggregateParameter = New AggregateParameter("Prod_unid", Parameters.Prod_unid)
					' Three reads of Prod_unid give three distinct parameter objects, and all
					' three are passed to AddAggregateParameter, one per read.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPer_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPer_unid", Parameters.NumPer_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_unid", Parameters.Obra_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Qtde_unid", Parameters.Qtde_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Vendido_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Vendido_unid", Parameters.Vendido_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Codigo_Unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Codigo_Unid", Parameters.Codigo_Unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentPr_Unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcentPr_Unid", Parameters.PorcentPr_Unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' C1_unid through C45_unid differ only in the column string and the Parameters member.
			''' Each getter still registers its parameter before returning it.
			''' </summary>
			Public ReadOnly Property C1_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C1_unid", Parameters.C1_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C2_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C2_unid", Parameters.C2_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C3_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C3_unid", Parameters.C3_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C4_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C4_unid", Parameters.C4_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C5_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C5_unid", Parameters.C5_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C6_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C6_unid", Parameters.C6_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C7_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C7_unid", Parameters.C7_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C8_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C8_unid", Parameters.C8_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C9_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C9_unid", Parameters.C9_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C10_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C10_unid", Parameters.C10_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C11_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C11_unid", Parameters.C11_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C12_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C12_unid", Parameters.C12_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C13_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C13_unid", Parameters.C13_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C14_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C14_unid", Parameters.C14_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C15_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C15_unid", Parameters.C15_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C16_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C16_unid", Parameters.C16_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C17_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C17_unid", Parameters.C17_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C18_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C18_unid", Parameters.C18_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C19_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C19_unid", Parameters.C19_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C20_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C20_unid", Parameters.C20_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C21_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C21_unid", Parameters.C21_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C22_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C22_unid", Parameters.C22_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C23_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C23_unid", Parameters.C23_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C24_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C24_unid", Parameters.C24_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C25_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C25_unid", Parameters.C25_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C26_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C26_unid", Parameters.C26_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C27_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C27_unid", Parameters.C27_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C28_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C28_unid", Parameters.C28_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C29_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C29_unid", Parameters.C29_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C30_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C30_unid", Parameters.C30_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C31_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C31_unid", Parameters.C31_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C32_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C32_unid", Parameters.C32_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C33_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C33_unid", Parameters.C33_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C34_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C34_unid", Parameters.C34_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C35_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C35_unid", Parameters.C35_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C36_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C36_unid", Parameters.C36_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C37_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C37_unid", Parameters.C37_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C38_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C38_unid", Parameters.C38_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C39_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C39_unid", Parameters.C39_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The cached C40_unid property of AggregateClause calls this member, and this getter
			''' is the code shown that creates the parameter that cache holds.
			''' </summary>
			Public ReadOnly Property C40_unid() As AggregateParameter
				Get
					' No argument is checked here. If Parameters.C40_unid is Nothing, it is passed
					' to the AggregateParameter constructor as it is.
					Dim where As AggregateParameter = New AggregateParameter("C40_unid", Parameters.C40_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C41_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C41_unid", Parameters.C41_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C42_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C42_unid", Parameters.C42_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C43_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C43_unid", Parameters.C43_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C44_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C44_unid", Parameters.C44_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C45_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("C45_unid", Parameters.C45_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_unid", Parameters.Anexos_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Identificador_unid", Parameters.Identificador_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_unid", Parameters.UsrCad_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_unid", Parameters.DataCad_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The cached ValPreco_unid property reaches the query only through this getter, so any
			''' change to how this parameter is built or registered changes that property too.
			''' </summary>
			Public ReadOnly Property ValPreco_unid() As AggregateParameter
				Get
					' Both arguments are fixed, so every read builds a parameter with the same
					' column name and Parameters member. Only object identity tells one read's
					' result from another's.
					Dim where As AggregateParameter = New AggregateParameter("ValPreco_unid", Parameters.ValPreco_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FracaoIdeal_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FracaoIdeal_unid", Parameters.FracaoIdeal_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumObe_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumObe_unid", Parameters.NumObe_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObjEspelhoTop_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObjEspelhoTop_unid", Parameters.ObjEspelhoTop_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last tear-off member in the region. Each cached property of
			''' AggregateClause needs a TearOff member of the same name, because its getter calls
			''' TearOff by that name.
			''' </summary>
			Public ReadOnly Property ObjEspelhoLeft_unid() As AggregateParameter
				Get
					' Like the other tear-off getters, this one does not look at the cached field
					' in AggregateClause. A read here adds a parameter even when
					' _ObjEspelhoLeft_unid_W is already set.
					Dim where As AggregateParameter = New AggregateParameter("ObjEspelhoLeft_unid", Parameters.ObjEspelhoLeft_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

	#End Region	

			''' <summary>
			''' This field is set in the constructor. Every property reads through it to reach the
			''' query, so all parameters built by this instance go to this one clause's entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class

	End Class

#End Region	


End Class
