' Builds equality filters for queries on this unit entity. Each getter on the nested tear-off
' class creates a WhereParameter for one column, paired with the same-named entry from Parameters
' and the Equal operand. It registers that parameter on the owning entity's Query under the
' entity's QuerySource before returning it. The WhereClause properties wrap those getters in one
' cache field per column, so only the first read since the last reset creates and registers a
' filter. WhereClauseReset empties every cache field and then flushes the query's where
' parameters, so the next read of any property registers a new filter.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _UnidadePer
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial  Public class TearOffWhereParameter

			''' <summary>
			''' Stores the clause whose _entity every getter below dereferences. Passing Nothing, or
			''' a clause whose _entity is Nothing, does not fail here; instead each getter throws a
			''' NullReferenceException on its first member access.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read builds a new WhereParameter and adds it to the query, so reading this
			''' getter twice registers two filters on Empresa_unid. The caching properties on
			''' WhereClause are what keep this to one filter per column between resets.
			''' </summary>
			Public ReadOnly Property Empresa_unid() As WhereParameter
				Get
					' The first argument is the column name the filter targets, and it must match
					' the Parameters entry passed beside it. The Equal operand is fixed at
					' construction for every getter in this class.
					Dim where As WhereParameter = New WhereParameter("Empresa_unid", Parameters.Empresa_unid, WhereParameter.Operand.Equal)
					' Registration happens before the object is returned, so the filter is already
					' part of the query even if the caller discards the result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same three steps as Empresa_unid: build with column name, Parameters entry and
			''' Equal, register on the entity's query, then return. Reading the property is enough
			''' to add the filter; nothing else has to be called on the result.
			''' </summary>
			Public ReadOnly Property Prod_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Prod_unid", Parameters.Prod_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Because registration is a side effect of the getter, any evaluation of this property
			''' adds an equality filter on NumPer_unid. That includes reading it only to inspect it.
			''' </summary>
			Public ReadOnly Property NumPer_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumPer_unid", Parameters.NumPer_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Query and QuerySource are both read through _clause._entity on every access rather
			''' than stored in the tear-off. Each filter therefore goes to whatever query and source
			''' the entity holds at the moment of the read.
			''' </summary>
			Public ReadOnly Property Obra_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_unid", Parameters.Obra_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Qtde_unid", Parameters.Qtde_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Vendido_unid follows the same build-then-register order. Reordering so the object is
			''' returned before AddWhereParemeter runs would leave the caller with a filter the
			''' query never received.
			''' </summary>
			Public ReadOnly Property Vendido_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Vendido_unid", Parameters.Vendido_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column string keeps the capital U of Codigo_Unid, matching both the property
			''' name and the Parameters member. When renaming, all three spellings move together.
			''' </summary>
			Public ReadOnly Property Codigo_Unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Codigo_Unid", Parameters.Codigo_Unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like Codigo_Unid, PorcentPr_Unid uses a capital U in the string, the property and
			''' the Parameters entry alike.
			''' </summary>
			Public ReadOnly Property PorcentPr_Unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentPr_Unid", Parameters.PorcentPr_Unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' C1_unid through C37_unid repeat the same build-and-register steps and differ only in
			''' the column string and the Parameters entry. When adding a numbered column, both must
			''' name the same column; otherwise one column's name ends up paired with another
			''' column's parameter.
			''' </summary>
			Public ReadOnly Property C1_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C1_unid", Parameters.C1_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C2_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C2_unid", Parameters.C2_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C3_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C3_unid", Parameters.C3_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C4_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C4_unid", Parameters.C4_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C5_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C5_unid", Parameters.C5_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C6_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C6_unid", Parameters.C6_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C7_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C7_unid", Parameters.C7_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C8_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C8_unid", Parameters.C8_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C9_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C9_unid", Parameters.C9_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' C10_unid and the other two-digit columns are matched by exact string. "C10_unid" and
			''' "C1_unid" are separate filters even though one name starts with the other.
			''' </summary>
			Public ReadOnly Property C10_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C10_unid", Parameters.C10_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C11_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C11_unid", Parameters.C11_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C12_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C12_unid", Parameters.C12_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C13_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C13_unid", Parameters.C13_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C14_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C14_unid", Parameters.C14_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C15_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C15_unid", Parameters.C15_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C16_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C16_unid", Parameters.C16_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C17_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C17_unid", Parameters.C17_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C18_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C18_unid", Parameters.C18_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C19_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C19_unid", Parameters.C19_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each getter call produces a distinct WhereParameter instance. Two reads of C20_unid
			''' therefore return two different objects, both registered on the query.
			''' </summary>
			Public ReadOnly Property C20_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C20_unid", Parameters.C20_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C21_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C21_unid", Parameters.C21_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C22_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C22_unid", Parameters.C22_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C23_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C23_unid", Parameters.C23_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C24_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C24_unid", Parameters.C24_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C25_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C25_unid", Parameters.C25_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C26_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C26_unid", Parameters.C26_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C27_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C27_unid", Parameters.C27_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C28_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C28_unid", Parameters.C28_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C29_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C29_unid", Parameters.C29_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' C30_unid is the last numbered column before the range that WhereClause also caches
			''' in this part; its caching property follows the same forwarding pattern.
			''' </summary>
			Public ReadOnly Property C30_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C30_unid", Parameters.C30_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C31_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C31_unid", Parameters.C31_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C32_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C32_unid", Parameters.C32_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C33_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C33_unid", Parameters.C33_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C34_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C34_unid", Parameters.C34_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C35_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C35_unid", Parameters.C35_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property C36_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C36_unid", Parameters.C36_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' C37_unid is the highest numbered getter in this tear-off class. The WhereClause
			''' properties for C38_unid to C45_unid read tear-off members of the same name in the
			''' same way.
			''' </summary>
			Public ReadOnly Property C37_unid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("C37_unid", Parameters.C37_unid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The only state the tear-off holds. It is set once by the constructor and never
			''' reassigned here, and it links every getter to the clause's entity and so to that
			''' entity's query.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Lazy cache: the first read finds _C31_unid_W empty, takes TearOff.C31_unid (which
		''' creates and registers the filter) and stores it. Later reads return the stored object
		''' without touching the query. Example: reading C31_unid three times adds one filter,
		''' reading TearOff.C31_unid three times adds three, and after WhereClauseReset the next
		''' read of C31_unid adds one more.
		''' </summary>
		Public ReadOnly Property C31_unid() As WhereParameter 
			Get
				If _C31_unid_W Is Nothing Then
					_C31_unid_W = TearOff.C31_unid
				End If
				Return _C31_unid_W
			End Get
		End Property

		''' <summary>
		''' The Nothing test is the only guard, and the cache is not tied to the query's contents.
		''' If the query's where parameters are flushed by anything other than WhereClauseReset,
		''' this still returns the cached object and does not register it again.
		''' </summary>
		Public ReadOnly Property C32_unid() As WhereParameter 
			Get
				If _C32_unid_W Is Nothing Then
					_C32_unid_W = TearOff.C32_unid
				End If
				Return _C32_unid_W
			End Get
		End Property

		''' <summary>
		''' The returned object is shared: every caller reading C33_unid between resets gets the
		''' same WhereParameter instance, not a copy.
		''' </summary>
		Public ReadOnly Property C33_unid() As WhereParameter 
			Get
				If _C33_unid_W Is Nothing Then
					_C33_unid_W = TearOff.C33_unid
				End If
				Return _C33_unid_W
			End Get
		End Property

		''' <summary>
		''' This property only forwards to the tear-off getter of the same name. The column string
		''' and Parameters pairing for C34_unid live in the tear-off, so that is where they must be
		''' edited.
		''' </summary>
		Public ReadOnly Property C34_unid() As WhereParameter 
			Get
				If _C34_unid_W Is Nothing Then
					_C34_unid_W = TearOff.C34_unid
				End If
				Return _C34_unid_W
			End Get
		End Property

		Public ReadOnly Property C35_unid() As WhereParameter 
			Get
				If _C35_unid_W Is Nothing Then
					_C35_unid_W = TearOff.C35_unid
				End If
				Return _C35_unid_W
			End Get
		End Property

		''' <summary>
		''' Reading the cache field directly instead of this property would skip the tear-off call,
		''' so no filter would be registered for C36_unid.
		''' </summary>
		Public ReadOnly Property C36_unid() As WhereParameter 
			Get
				If _C36_unid_W Is Nothing Then
					_C36_unid_W = TearOff.C36_unid
				End If
				Return _C36_unid_W
			End Get
		End Property

		Public ReadOnly Property C37_unid() As WhereParameter 
			Get
				If _C37_unid_W Is Nothing Then
					_C37_unid_W = TearOff.C37_unid
				End If
				Return _C37_unid_W
			End Get
		End Property

		''' <summary>
		''' From C38_unid on, the pattern is unchanged: forward once to the same-named tear-off
		''' member and keep the result in this column's own _W field. WhereClauseReset must clear
		''' that field as well.
		''' </summary>
		Public ReadOnly Property C38_unid() As WhereParameter 
			Get
				If _C38_unid_W Is Nothing Then
					_C38_unid_W = TearOff.C38_unid
				End If
				Return _C38_unid_W
			End Get
		End Property

		Public ReadOnly Property C39_unid() As WhereParameter 
			Get
				If _C39_unid_W Is Nothing Then
					_C39_unid_W = TearOff.C39_unid
				End If
				Return _C39_unid_W
			End Get
		End Property

		Public ReadOnly Property C40_unid() As WhereParameter 
			Get
				If _C40_unid_W Is Nothing Then
					_C40_unid_W = TearOff.C40_unid
				End If
				Return _C40_unid_W
			End Get
		End Property

		''' <summary>
		''' Each cache field belongs to exactly one property. Sharing a field between two columns
		''' would make the second column's first read return the first column's filter.
		''' </summary>
		Public ReadOnly Property C41_unid() As WhereParameter 
			Get
				If _C41_unid_W Is Nothing Then
					_C41_unid_W = TearOff.C41_unid
				End If
				Return _C41_unid_W
			End Get
		End Property

		Public ReadOnly Property C42_unid() As WhereParameter 
			Get
				If _C42_unid_W Is Nothing Then
					_C42_unid_W = TearOff.C42_unid
				End If
				Return _C42_unid_W
			End Get
		End Property

		Public ReadOnly Property C43_unid() As WhereParameter 
			Get
				If _C43_unid_W Is Nothing Then
					_C43_unid_W = TearOff.C43_unid
				End If
				Return _C43_unid_W
			End Get
		End Property

		Public ReadOnly Property C44_unid() As WhereParameter 
			Get
				If _C44_unid_W Is Nothing Then
					_C44_unid_W = TearOff.C44_unid
				End If
				Return _C44_unid_W
			End Get
		End Property

		Public ReadOnly Property C45_unid() As WhereParameter 
			Get
				If _C45_unid_W Is Nothing Then
					_C45_unid_W = TearOff.C45_unid
				End If
				Return _C45_unid_W
			End Get
		End Property

		''' <summary>
		''' Every cache field read by these properties also appears in WhereClauseReset. A field
		''' left out there would keep returning a filter created before the last flush, and that
		''' filter would not be registered again.
		''' </summary>
		Public ReadOnly Property Anexos_unid() As WhereParameter 
			Get
				If _Anexos_unid_W Is Nothing Then
					_Anexos_unid_W = TearOff.Anexos_unid
				End If
				Return _Anexos_unid_W
			End Get
		End Property

		''' <summary>
		''' Identificador_unid, like the named columns after C45_unid, is cached and reset exactly
		''' as the numbered ones are; only the field and tear-off member names differ.
		''' </summary>
		Public ReadOnly Property Identificador_unid() As WhereParameter 
			Get
				If _Identificador_unid_W Is Nothing Then
					_Identificador_unid_W = TearOff.Identificador_unid
				End If
				Return _Identificador_unid_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_unid() As WhereParameter 
			Get
				If _UsrCad_unid_W Is Nothing Then
					_UsrCad_unid_W = TearOff.UsrCad_unid
				End If
				Return _UsrCad_unid_W
			End Get
		End Property

		Public ReadOnly Property DataCad_unid() As WhereParameter 
			Get
				If _DataCad_unid_W Is Nothing Then
					_DataCad_unid_W = TearOff.DataCad_unid
				End If
				Return _DataCad_unid_W
			End Get
		End Property

		Public ReadOnly Property ValPreco_unid() As WhereParameter 
			Get
				If _ValPreco_unid_W Is Nothing Then
					_ValPreco_unid_W = TearOff.ValPreco_unid
				End If
				Return _ValPreco_unid_W
			End Get
		End Property

		''' <summary>
		''' FracaoIdeal_unid and FracaoIdealDecimal_unid are separate columns with separate cache
		''' fields and tear-off members. Caching one has no effect on the other.
		''' </summary>
		Public ReadOnly Property FracaoIdeal_unid() As WhereParameter 
			Get
				If _FracaoIdeal_unid_W Is Nothing Then
					_FracaoIdeal_unid_W = TearOff.FracaoIdeal_unid
				End If
				Return _FracaoIdeal_unid_W
			End Get
		End Property

		Public ReadOnly Property NumObe_unid() As WhereParameter 
			Get
				If _NumObe_unid_W Is Nothing Then
					_NumObe_unid_W = TearOff.NumObe_unid
				End If
				Return _NumObe_unid_W
			End Get
		End Property

		Public ReadOnly Property ObjEspelhoTop_unid() As WhereParameter 
			Get
				If _ObjEspelhoTop_unid_W Is Nothing Then
					_ObjEspelhoTop_unid_W = TearOff.ObjEspelhoTop_unid
				End If
				Return _ObjEspelhoTop_unid_W
			End Get
		End Property

		Public ReadOnly Property ObjEspelhoLeft_unid() As WhereParameter 
			Get
				If _ObjEspelhoLeft_unid_W Is Nothing Then
					_ObjEspelhoLeft_unid_W = TearOff.ObjEspelhoLeft_unid
				End If
				Return _ObjEspelhoLeft_unid_W
			End Get
		End Property

		''' <summary>
		''' PorcentComissao_unid uses the same first-read registration, so the filter appears in the
		''' query as soon as this getter is evaluated, before any value is assigned to it by the
		''' caller.
		''' </summary>
		Public ReadOnly Property PorcentComissao_unid() As WhereParameter 
			Get
				If _PorcentComissao_unid_W Is Nothing Then
					_PorcentComissao_unid_W = TearOff.PorcentComissao_unid
				End If
				Return _PorcentComissao_unid_W
			End Get
		End Property

		Public ReadOnly Property CodTipProd_unid() As WhereParameter 
			Get
				If _CodTipProd_unid_W Is Nothing Then
					_CodTipProd_unid_W = TearOff.CodTipProd_unid
				End If
				Return _CodTipProd_unid_W
			End Get
		End Property

		Public ReadOnly Property NumCategStatus_unid() As WhereParameter 
			Get
				If _NumCategStatus_unid_W Is Nothing Then
					_NumCategStatus_unid_W = TearOff.NumCategStatus_unid
				End If
				Return _NumCategStatus_unid_W
			End Get
		End Property

		Public ReadOnly Property FracaoIdealDecimal_unid() As WhereParameter 
			Get
				If _FracaoIdealDecimal_unid_W Is Nothing Then
					_FracaoIdealDecimal_unid_W = TearOff.FracaoIdealDecimal_unid
				End If
				Return _FracaoIdealDecimal_unid_W
			End Get
		End Property

		''' <summary>
		''' DataEntregaChaves_unid is cached under its own _W field; clearing it in WhereClauseReset
		''' is what lets a later read create and register a new filter.
		''' </summary>
		Public ReadOnly Property DataEntregaChaves_unid() As WhereParameter 
			Get
				If _DataEntregaChaves_unid_W Is Nothing Then
					_DataEntregaChaves_unid_W = TearOff.DataEntregaChaves_unid
				End If
				Return _DataEntregaChaves_unid_W
			End Get
		End Property

		Public ReadOnly Property DataReconhecimentoReceitaMapa_unid() As WhereParameter 
			Get
				If _DataReconhecimentoReceitaMapa_unid_W Is Nothing Then
					_DataReconhecimentoReceitaMapa_unid_W = TearOff.DataReconhecimentoReceitaMapa_unid
				End If
				Return _DataReconhecimentoReceitaMapa_unid_W
			End Get
		End Property

		''' <summary>
		''' UnidadeVendidaDacao_unid is the last cached property, and its field is also the last one
		''' cleared in WhereClauseReset before the flush.
		''' </summary>
		Public ReadOnly Property UnidadeVendidaDacao_unid() As WhereParameter 
			Get
				If _UnidadeVendidaDacao_unid_W Is Nothing Then
					_UnidadeVendidaDacao_unid_W = TearOff.UnidadeVendidaDacao_unid
				End If
				Return _UnidadeVendidaDacao_unid_W
			End Get
		End Property

''' <summary>
''' Returns the clause to its starting state: first every cache field is set to Nothing, then the
''' entity's query where parameters are flushed. Both halves are needed. Clearing only the fields
''' lets the next reads register new filters alongside the old ones still in the query. Flushing
''' only leaves the properties returning cached objects without registering them again. Example:
''' read C31_unid, reset, read C31_unid again; the tear-off getter runs twice and the second filter
''' is a new instance.
''' </summary>
Public Sub WhereClauseReset()

		' One assignment per caching property on this class, named columns first, then C1_unid to
		' C45_unid, then the remaining named columns. A column added to WhereClause needs a
		' matching line here.
		_Empresa_unid_W = Nothing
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
		_UnidadeVendidaDacao_unid_W = Nothing
		' Acts on the same _entity.Query that the tear-off getters register into. After this call,
		' every property above goes back through the tear-off on its next read, because every
		' cache field is Nothing.
		Me._entity.Query.FlushWhereParameters()

End Sub
	
	End Class
#End Region	
	
End Class
