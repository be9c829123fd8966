' Builds query filters and aggregate parameters for the columns of the _UnidadePer entity. In the
' where-clause tear-off, each property creates an equality WhereParameter that pairs a column name
' with the parameter of the same name. It then registers that parameter at once on the owning
' entity's Query under its QuerySource, so simply reading the property adds a filter. The
' aggregate clause works differently: it hands out AggregateParameter objects fetched once from a
' TearOffAggregateParameter and cached in per-column fields, so repeated reads return the same
' object. That tear-off is built lazily on first use and is bound to the clause instance that
' created it, and the clause keeps the entity passed to its constructor.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _UnidadePer
	Inherits SqlClientEntity

#Region "Where Clause"
   Partial Public Class WhereClause

#Region "TearOff's"
	Partial Public class TearOffWhereParameter


		''' <summary>
		''' Each read builds a new equality condition on C38_unid and registers it before returning
		''' it. Reading the property twice therefore registers two separate conditions on the same
		''' column. A caller that needs to work with the condition after creating it should keep the
		''' returned reference rather than reading the property again.
		''' </summary>
		Public ReadOnly Property C38_unid() As WhereParameter
			Get
				' The ColumnNames entry and the Parameters entry share the property's name, which
				' keeps a column paired with its own parameter. The operand is always Equal here;
				' no other comparison is chosen inside this getter.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.C38_unid, Parameters.C38_unid, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, before the caller receives anything. The
				' condition therefore joins the query even if the return value is ignored. Passing
				' QuerySource attaches it to whatever source the owning entity currently reports.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The object returned is the one just passed to AddWhereParemeter, not a
				' separately built condition.
				Return where
			End Get
		End Property

		''' <summary>
		''' C39_unid follows the same pattern: each read registers one more equality condition on
		''' its column.
		''' </summary>
		Public ReadOnly Property C39_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.C39_unid, Parameters.C39_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' As with the other Cn filters, the column and parameter names must match exactly. If this
		''' property pointed at another column's parameter, the filter would compare the wrong
		''' column.
		''' </summary>
		Public ReadOnly Property C40_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.C40_unid, Parameters.C40_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property C41_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.C41_unid, Parameters.C41_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' C42_unid registers its condition through the same entity Query as every other property
		''' in this tear-off, so all filters built here share one query.
		''' </summary>
		Public ReadOnly Property C42_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.C42_unid, Parameters.C42_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property C43_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.C43_unid, Parameters.C43_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property C44_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.C44_unid, Parameters.C44_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property C45_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.C45_unid, Parameters.C45_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Anexos_unid does not follow the Cn numbering, but it uses the same pattern: the same
		''' name in ColumnNames and Parameters, an Equal operand, and immediate registration.
		''' </summary>
		Public ReadOnly Property Anexos_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_unid, Parameters.Anexos_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Identificador_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_unid, Parameters.Identificador_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_unid, Parameters.UsrCad_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The filter on DataCad_unid is an exact equality match. This getter offers no range form
		''' of the comparison.
		''' </summary>
		Public ReadOnly Property DataCad_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_unid, Parameters.DataCad_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' ValPreco_unid is also an equality filter, so only rows whose stored value matches the
		''' bound parameter exactly would satisfy it.
		''' </summary>
		Public ReadOnly Property ValPreco_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPreco_unid, Parameters.ValPreco_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FracaoIdeal_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.FracaoIdeal_unid, Parameters.FracaoIdeal_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumObe_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumObe_unid, Parameters.NumObe_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' ObjEspelhoTop_unid and the next property, ObjEspelhoLeft_unid, are independent filters.
		''' Reading both registers two conditions, one per column.
		''' </summary>
		Public ReadOnly Property ObjEspelhoTop_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ObjEspelhoTop_unid, Parameters.ObjEspelhoTop_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObjEspelhoLeft_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ObjEspelhoLeft_unid, Parameters.ObjEspelhoLeft_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' PorcentComissao_unid follows the same read-registers-a-condition rule as every property
		''' in this tear-off.
		''' </summary>
		Public ReadOnly Property PorcentComissao_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentComissao_unid, Parameters.PorcentComissao_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTipProd_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipProd_unid, Parameters.CodTipProd_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCategStatus_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCategStatus_unid, Parameters.NumCategStatus_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FracaoIdealDecimal_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.FracaoIdealDecimal_unid, Parameters.FracaoIdealDecimal_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEntregaChaves_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEntregaChaves_unid, Parameters.DataEntregaChaves_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataReconhecimentoReceitaMapa_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataReconhecimentoReceitaMapa_unid, Parameters.DataReconhecimentoReceitaMapa_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' UnidadeVendidaDacao_unid is the last where-clause property in this part of the class,
		''' and it behaves like the others.
		''' </summary>
		Public ReadOnly Property UnidadeVendidaDacao_unid() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidadeVendidaDacao_unid, Parameters.UnidadeVendidaDacao_unid, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


	End Class

#End Region	

   End Class

#End Region	

#Region "Aggregate Clause"
   <System.Runtime.InteropServices.ComVisible(False)> _
   Partial Public Class AggregateClause

       ''' <summary>
       ''' The constructor only stores the entity. The tear-off is not built here but on the first
       ''' read of TearOff, so creating the clause does not allocate any per-column parameter.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' TearOff holds a single TearOffAggregateParameter per clause, created on demand and given
	''' this clause (Me). Every aggregate property below draws from it, so all cached parameters of
	''' one clause come from the same tear-off.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			' Only the first read constructs the tear-off; later reads skip this branch and reuse
			' the stored instance.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			' Returns the cached tear-off. No shown code clears _tearOff, so it lasts as long as
			' the clause.
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' On first read, Empresa_unid asks TearOff for the parameter and stores it in _Empresa_unid_W;
	''' later reads return the stored object. For example, three reads of Empresa_unid call
	''' TearOff.Empresa_unid only once.
	''' </summary>
	Public ReadOnly Property Empresa_unid() As AggregateParameter 
		Get
			' The cache check is a test for Nothing. If TearOff.Empresa_unid itself returned
			' Nothing, the field would stay empty and every later read would ask TearOff again.
			If _Empresa_unid_W Is Nothing Then
				_Empresa_unid_W = TearOff.Empresa_unid
			End If
			' The caller receives the cached instance, so two reads of this property give the same
			' AggregateParameter object.
			Return _Empresa_unid_W
		End Get
	End Property

	Public ReadOnly Property Prod_unid() As AggregateParameter 
		Get
			If _Prod_unid_W Is Nothing Then
				_Prod_unid_W = TearOff.Prod_unid
			End If
			Return _Prod_unid_W
		End Get
	End Property

	Public ReadOnly Property NumPer_unid() As AggregateParameter 
		Get
			If _NumPer_unid_W Is Nothing Then
				_NumPer_unid_W = TearOff.NumPer_unid
			End If
			Return _NumPer_unid_W
		End Get
	End Property

	Public ReadOnly Property Obra_unid() As AggregateParameter 
		Get
			If _Obra_unid_W Is Nothing Then
				_Obra_unid_W = TearOff.Obra_unid
			End If
			Return _Obra_unid_W
		End Get
	End Property

	Public ReadOnly Property Qtde_unid() As AggregateParameter 
		Get
			If _Qtde_unid_W Is Nothing Then
				_Qtde_unid_W = TearOff.Qtde_unid
			End If
			Return _Qtde_unid_W
		End Get
	End Property

	Public ReadOnly Property Vendido_unid() As AggregateParameter 
		Get
			If _Vendido_unid_W Is Nothing Then
				_Vendido_unid_W = TearOff.Vendido_unid
			End If
			Return _Vendido_unid_W
		End Get
	End Property

	''' <summary>
	''' The property and its backing field both spell Codigo_Unid with a capital U. Renaming one
	''' without the other would break the pairing between the getter and its cache.
	''' </summary>
	Public ReadOnly Property Codigo_Unid() As AggregateParameter 
		Get
			If _Codigo_Unid_W Is Nothing Then
				_Codigo_Unid_W = TearOff.Codigo_Unid
			End If
			Return _Codigo_Unid_W
		End Get
	End Property

	''' <summary>
	''' PorcentPr_Unid also uses the capital-U spelling; its getter and its _PorcentPr_Unid_W field
	''' must be renamed together.
	''' </summary>
	Public ReadOnly Property PorcentPr_Unid() As AggregateParameter 
		Get
			If _PorcentPr_Unid_W Is Nothing Then
				_PorcentPr_Unid_W = TearOff.PorcentPr_Unid
			End If
			Return _PorcentPr_Unid_W
		End Get
	End Property

	''' <summary>
	''' The properties C1_unid through C39_unid repeat this cache pattern, each with its own
	''' _Cn_unid_W field. If two properties shared a field, whichever was read first would decide
	''' the object both of them return.
	''' </summary>
	Public ReadOnly Property C1_unid() As AggregateParameter 
		Get
			If _C1_unid_W Is Nothing Then
				_C1_unid_W = TearOff.C1_unid
			End If
			Return _C1_unid_W
		End Get
	End Property

	Public ReadOnly Property C2_unid() As AggregateParameter 
		Get
			If _C2_unid_W Is Nothing Then
				_C2_unid_W = TearOff.C2_unid
			End If
			Return _C2_unid_W
		End Get
	End Property

	Public ReadOnly Property C3_unid() As AggregateParameter 
		Get
			If _C3_unid_W Is Nothing Then
				_C3_unid_W = TearOff.C3_unid
			End If
			Return _C3_unid_W
		End Get
	End Property

	Public ReadOnly Property C4_unid() As AggregateParameter 
		Get
			If _C4_unid_W Is Nothing Then
				_C4_unid_W = TearOff.C4_unid
			End If
			Return _C4_unid_W
		End Get
	End Property

	Public ReadOnly Property C5_unid() As AggregateParameter 
		Get
			If _C5_unid_W Is Nothing Then
				_C5_unid_W = TearOff.C5_unid
			End If
			Return _C5_unid_W
		End Get
	End Property

	Public ReadOnly Property C6_unid() As AggregateParameter 
		Get
			If _C6_unid_W Is Nothing Then
				_C6_unid_W = TearOff.C6_unid
			End If
			Return _C6_unid_W
		End Get
	End Property

	Public ReadOnly Property C7_unid() As AggregateParameter 
		Get
			If _C7_unid_W Is Nothing Then
				_C7_unid_W = TearOff.C7_unid
			End If
			Return _C7_unid_W
		End Get
	End Property

	Public ReadOnly Property C8_unid() As AggregateParameter 
		Get
			If _C8_unid_W Is Nothing Then
				_C8_unid_W = TearOff.C8_unid
			End If
			Return _C8_unid_W
		End Get
	End Property

	Public ReadOnly Property C9_unid() As AggregateParameter 
		Get
			If _C9_unid_W Is Nothing Then
				_C9_unid_W = TearOff.C9_unid
			End If
			Return _C9_unid_W
		End Get
	End Property

	Public ReadOnly Property C10_unid() As AggregateParameter 
		Get
			If _C10_unid_W Is Nothing Then
				_C10_unid_W = TearOff.C10_unid
			End If
			Return _C10_unid_W
		End Get
	End Property

	Public ReadOnly Property C11_unid() As AggregateParameter 
		Get
			If _C11_unid_W Is Nothing Then
				_C11_unid_W = TearOff.C11_unid
			End If
			Return _C11_unid_W
		End Get
	End Property

	Public ReadOnly Property C12_unid() As AggregateParameter 
		Get
			If _C12_unid_W Is Nothing Then
				_C12_unid_W = TearOff.C12_unid
			End If
			Return _C12_unid_W
		End Get
	End Property

	Public ReadOnly Property C13_unid() As AggregateParameter 
		Get
			If _C13_unid_W Is Nothing Then
				_C13_unid_W = TearOff.C13_unid
			End If
			Return _C13_unid_W
		End Get
	End Property

	Public ReadOnly Property C14_unid() As AggregateParameter 
		Get
			If _C14_unid_W Is Nothing Then
				_C14_unid_W = TearOff.C14_unid
			End If
			Return _C14_unid_W
		End Get
	End Property

	Public ReadOnly Property C15_unid() As AggregateParameter 
		Get
			If _C15_unid_W Is Nothing Then
				_C15_unid_W = TearOff.C15_unid
			End If
			Return _C15_unid_W
		End Get
	End Property

	Public ReadOnly Property C16_unid() As AggregateParameter 
		Get
			If _C16_unid_W Is Nothing Then
				_C16_unid_W = TearOff.C16_unid
			End If
			Return _C16_unid_W
		End Get
	End Property

	Public ReadOnly Property C17_unid() As AggregateParameter 
		Get
			If _C17_unid_W Is Nothing Then
				_C17_unid_W = TearOff.C17_unid
			End If
			Return _C17_unid_W
		End Get
	End Property

	Public ReadOnly Property C18_unid() As AggregateParameter 
		Get
			If _C18_unid_W Is Nothing Then
				_C18_unid_W = TearOff.C18_unid
			End If
			Return _C18_unid_W
		End Get
	End Property

	Public ReadOnly Property C19_unid() As AggregateParameter 
		Get
			If _C19_unid_W Is Nothing Then
				_C19_unid_W = TearOff.C19_unid
			End If
			Return _C19_unid_W
		End Get
	End Property

	Public ReadOnly Property C20_unid() As AggregateParameter 
		Get
			If _C20_unid_W Is Nothing Then
				_C20_unid_W = TearOff.C20_unid
			End If
			Return _C20_unid_W
		End Get
	End Property

	Public ReadOnly Property C21_unid() As AggregateParameter 
		Get
			If _C21_unid_W Is Nothing Then
				_C21_unid_W = TearOff.C21_unid
			End If
			Return _C21_unid_W
		End Get
	End Property

	Public ReadOnly Property C22_unid() As AggregateParameter 
		Get
			If _C22_unid_W Is Nothing Then
				_C22_unid_W = TearOff.C22_unid
			End If
			Return _C22_unid_W
		End Get
	End Property

	Public ReadOnly Property C23_unid() As AggregateParameter 
		Get
			If _C23_unid_W Is Nothing Then
				_C23_unid_W = TearOff.C23_unid
			End If
			Return _C23_unid_W
		End Get
	End Property

	Public ReadOnly Property C24_unid() As AggregateParameter 
		Get
			If _C24_unid_W Is Nothing Then
				_C24_unid_W = TearOff.C24_unid
			End If
			Return _C24_unid_W
		End Get
	End Property

	Public ReadOnly Property C25_unid() As AggregateParameter 
		Get
			If _C25_unid_W Is Nothing Then
				_C25_unid_W = TearOff.C25_unid
			End If
			Return _C25_unid_W
		End Get
	End Property

	Public ReadOnly Property C26_unid() As AggregateParameter 
		Get
			If _C26_unid_W Is Nothing Then
				_C26_unid_W = TearOff.C26_unid
			End If
			Return _C26_unid_W
		End Get
	End Property

	Public ReadOnly Property C27_unid() As AggregateParameter 
		Get
			If _C27_unid_W Is Nothing Then
				_C27_unid_W = TearOff.C27_unid
			End If
			Return _C27_unid_W
		End Get
	End Property

	Public ReadOnly Property C28_unid() As AggregateParameter 
		Get
			If _C28_unid_W Is Nothing Then
				_C28_unid_W = TearOff.C28_unid
			End If
			Return _C28_unid_W
		End Get
	End Property

	Public ReadOnly Property C29_unid() As AggregateParameter 
		Get
			If _C29_unid_W Is Nothing Then
				_C29_unid_W = TearOff.C29_unid
			End If
			Return _C29_unid_W
		End Get
	End Property

	Public ReadOnly Property C30_unid() As AggregateParameter 
		Get
			If _C30_unid_W Is Nothing Then
				_C30_unid_W = TearOff.C30_unid
			End If
			Return _C30_unid_W
		End Get
	End Property

	Public ReadOnly Property C31_unid() As AggregateParameter 
		Get
			If _C31_unid_W Is Nothing Then
				_C31_unid_W = TearOff.C31_unid
			End If
			Return _C31_unid_W
		End Get
	End Property

	Public ReadOnly Property C32_unid() As AggregateParameter 
		Get
			If _C32_unid_W Is Nothing Then
				_C32_unid_W = TearOff.C32_unid
			End If
			Return _C32_unid_W
		End Get
	End Property

	Public ReadOnly Property C33_unid() As AggregateParameter 
		Get
			If _C33_unid_W Is Nothing Then
				_C33_unid_W = TearOff.C33_unid
			End If
			Return _C33_unid_W
		End Get
	End Property

	Public ReadOnly Property C34_unid() As AggregateParameter 
		Get
			If _C34_unid_W Is Nothing Then
				_C34_unid_W = TearOff.C34_unid
			End If
			Return _C34_unid_W
		End Get
	End Property

	Public ReadOnly Property C35_unid() As AggregateParameter 
		Get
			If _C35_unid_W Is Nothing Then
				_C35_unid_W = TearOff.C35_unid
			End If
			Return _C35_unid_W
		End Get
	End Property

	Public ReadOnly Property C36_unid() As AggregateParameter 
		Get
			If _C36_unid_W Is Nothing Then
				_C36_unid_W = TearOff.C36_unid
			End If
			Return _C36_unid_W
		End Get
	End Property

	Public ReadOnly Property C37_unid() As AggregateParameter 
		Get
			If _C37_unid_W Is Nothing Then
				_C37_unid_W = TearOff.C37_unid
			End If
			Return _C37_unid_W
		End Get
	End Property

	''' <summary>
	''' Unlike the where-clause C38_unid, which registers a new condition on every read, this getter
	''' only checks its cache and, the first time, asks TearOff.
	''' </summary>
	Public ReadOnly Property C38_unid() As AggregateParameter 
		Get
			If _C38_unid_W Is Nothing Then
				_C38_unid_W = TearOff.C38_unid
			End If
			Return _C38_unid_W
		End Get
	End Property

	''' <summary>
	''' C39_unid is the last aggregate property in this part of the class, and it caches in the same
	''' way as the ones above.
	''' </summary>
	Public ReadOnly Property C39_unid() As AggregateParameter 
		Get
			If _C39_unid_W Is Nothing Then
				_C39_unid_W = TearOff.C39_unid
			End If
			Return _C39_unid_W
		End Get
	End Property


	''' <summary>
	''' These fields are per-column caches, all Nothing until the matching property is first read.
	''' No shown code resets them, so a cached parameter stays in place for the life of the clause.
	''' </summary>
	Dim _Empresa_unid_W As AggregateParameter = Nothing
	Dim _Prod_unid_W As AggregateParameter = Nothing
	Dim _NumPer_unid_W As AggregateParameter = Nothing
	Dim _Obra_unid_W As AggregateParameter = Nothing
	Dim _Qtde_unid_W As AggregateParameter = Nothing
	Dim _Vendido_unid_W As AggregateParameter = Nothing
	Dim _Codigo_Unid_W As AggregateParameter = Nothing
	Dim _PorcentPr_Unid_W As AggregateParameter = Nothing
	Dim _C1_unid_W As AggregateParameter = Nothing
	Dim _C2_unid_W As AggregateParameter = Nothing
	Dim _C3_unid_W As AggregateParameter = Nothing
	Dim _C4_unid_W As AggregateParameter = Nothing
	Dim _C5_unid_W As AggregateParameter = Nothing
	Dim _C6_unid_W As AggregateParameter = Nothing
	Dim _C7_unid_W As AggregateParameter = Nothing
	Dim _C8_unid_W As AggregateParameter = Nothing
	Dim _C9_unid_W As AggregateParameter = Nothing
	Dim _C10_unid_W As AggregateParameter = Nothing
	Dim _C11_unid_W As AggregateParameter = Nothing
	Dim _C12_unid_W As AggregateParameter = Nothing
	Dim _C13_unid_W As AggregateParameter = Nothing
	Dim _C14_unid_W As AggregateParameter = Nothing
	Dim _C15_unid_W As AggregateParameter = Nothing
	Dim _C16_unid_W As AggregateParameter = Nothing
	Dim _C17_unid_W As AggregateParameter = Nothing
	Dim _C18_unid_W As AggregateParameter = Nothing
	Dim _C19_unid_W As AggregateParameter = Nothing
	Dim _C20_unid_W As AggregateParameter = Nothing
	Dim _C21_unid_W As AggregateParameter = Nothing
	Dim _C22_unid_W As AggregateParameter = Nothing
	Dim _C23_unid_W As AggregateParameter = Nothing
	Dim _C24_unid_W As AggregateParameter = Nothing
	Dim _C25_unid_W As AggregateParameter = Nothing
	Dim _C26_unid_W As AggregateParameter = Nothing
	Dim _C27_unid_W As AggregateParameter = Nothing
	Dim _C28_unid_W As AggregateParameter = Nothing
	Dim _C29_unid_W As AggregateParameter = Nothing
	Dim _C30_unid_W As AggregateParameter = Nothing
	Dim _C31_unid_W As AggregateParameter = Nothing
	Dim _C32_unid_W As AggregateParameter = Nothing
	Dim _C33_unid_W As AggregateParameter = Nothing
	Dim _C34_unid_W As AggregateParameter = Nothing
	Dim _C35_unid_W As AggregateParameter = Nothing
	Dim _C36_unid_W As AggregateParameter = Nothing
	Dim _C37_unid_W As AggregateParameter = Nothing
	Dim _C38_unid_W As AggregateParameter = Nothing
	Dim _C39_unid_W As AggregateParameter = Nothing
	''' <summary>
	''' The fields from _C40_unid_W onward follow the same _Column_W naming. In the shown code no
	''' property assigns them, so they keep their initial Nothing here.
	''' </summary>
	Dim _C40_unid_W As AggregateParameter = Nothing
	Dim _C41_unid_W As AggregateParameter = Nothing
	Dim _C42_unid_W As AggregateParameter = Nothing
	Dim _C43_unid_W As AggregateParameter = Nothing
	Dim _C44_unid_W As AggregateParameter = Nothing
	Dim _C45_unid_W As AggregateParameter = Nothing
	Dim _Anexos_unid_W As AggregateParameter = Nothing
	Dim _Identificador_unid_W As AggregateParameter = Nothing
	Dim _UsrCad_unid_W As AggregateParameter = Nothing
	Dim _DataCad_unid_W As AggregateParameter = Nothing
	Dim _ValPreco_unid_W As AggregateParameter = Nothing
	Dim _FracaoIdeal_unid_W As AggregateParameter = Nothing
	Dim _NumObe_unid_W As AggregateParameter = Nothing
	Dim _ObjEspelhoTop_unid_W As AggregateParameter = Nothing
	Dim _ObjEspelhoLeft_unid_W As AggregateParameter = Nothing
	Dim _PorcentComissao_unid_W As AggregateParameter = Nothing
	Dim _CodTipProd_unid_W As AggregateParameter = Nothing
	Dim _NumCategStatus_unid_W As AggregateParameter = Nothing
	Dim _FracaoIdealDecimal_unid_W As AggregateParameter = Nothing
	Dim _DataEntregaChaves_unid_W As AggregateParameter = Nothing
	Dim _DataReconhecimentoReceitaMapa_unid_W As AggregateParameter = Nothing
	Dim _UnidadeVendidaDacao_unid_W As AggregateParameter = Nothing
	''' <summary>
	''' _entity is the entity passed to the constructor. It is assigned only there, and the shown
	''' code never reassigns it.
	''' </summary>
	Private _entity as BusinessEntity
	''' <summary>
	''' _tearOff is Nothing until TearOff is first read. The TearOff getter is the only shown code
	''' that assigns it.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter
   End Class	

#End Region	

End Class
