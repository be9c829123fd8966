' Builds typed join conditions on the ItensNotaFiscal columns for a dynamic query layer.
' JoinsProxy looks up a join by alias and wraps what it finds in a JoinClause. Each JoinClause
' column property fetches a JoinCondition from its TearOff helper once and caches it in a
' per-column field. TearOffJoinParameter, the helper, looks the condition up by column name in its
' JoinParameter's JoinConditions, or else creates one with an Equal operand and registers it
' there. Conditions therefore live on the JoinParameter and are shared by every helper built over
' it, and these properties add a column's condition only when that property is first read.
Imports System
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ItensNotaFiscal
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
Partial Public Class JoinClause

	''' <summary>
	''' The attribute keeps this helper out of COM. Each instance wraps one JoinParameter and offers
	''' one property per column, and all of them use the same find-or-create steps. Reading any
	''' property is therefore not a pure query: on a miss it registers a new condition on the
	''' wrapped parameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffJoinParameter

		''' <summary>
		''' Stores the JoinParameter without checking it. Passing Nothing succeeds here, but every
		''' column property then throws a NullReferenceException the first time it reads
		''' JoinConditions.
		''' </summary>
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Worked trace on a JoinParameter with an empty JoinConditions: the first read finds no
		''' "EmpresaNf_inf" key, builds a condition from _ItensNotaFiscal.Parameters.EmpresaNf_inf
		''' and passes it to AddJoinCondition. If AddJoinCondition files it under that name, a
		''' second read takes the ContainsKey branch and returns that same condition.
		''' </summary>
		Public ReadOnly Property EmpresaNf_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' The key tested here must match the first JoinCondition argument below letter for
				' letter. If they differed, every read would miss the lookup and add yet another
				' condition.
				If Me._clause.JoinConditions.ContainsKey("EmpresaNf_inf") Then
					where = Me._clause.JoinConditions("EmpresaNf_inf")
				Else
					' New conditions get the Equal operand, an empty string, False, Nothing and
					' the literal "ItensNotaFiscal", exactly as written. Every column property in
					' this class passes these same values and differs only in the column name and
					' its Parameters entry.
					where = New JoinCondition("EmpresaNf_inf", _ItensNotaFiscal.Parameters.EmpresaNf_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					' Registration happens only on the create path, so a column whose property is
					' never read adds no condition to the join.
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Same find-or-create steps, keyed by "Num_inf". Reading both EmpresaNf_inf and Num_inf on
		''' one helper hands AddJoinCondition two conditions, one per key.
		''' </summary>
		Public ReadOnly Property Num_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Num_inf") Then
					where = Me._clause.JoinConditions("Num_inf")
				Else
					' The name string and the Parameters entry must name the same column. When
					' adding a column, copy both together, along with the key used in the
					' ContainsKey and lookup lines above.
					where = New JoinCondition("Num_inf", _ItensNotaFiscal.Parameters.Num_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Unid_inf") Then
					where = Me._clause.JoinConditions("Unid_inf")
				Else
					where = New JoinCondition("Unid_inf", _ItensNotaFiscal.Parameters.Unid_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Qtde_inf") Then
					where = Me._clause.JoinConditions("Qtde_inf")
				Else
					where = New JoinCondition("Qtde_inf", _ItensNotaFiscal.Parameters.Qtde_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Desc_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Desc_inf") Then
					where = Me._clause.JoinConditions("Desc_inf")
				Else
					where = New JoinCondition("Desc_inf", _ItensNotaFiscal.Parameters.Desc_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Conditions reach AddJoinCondition in the order their properties are first read, not the
		''' order the properties appear in this class. Reading NumNf_inf before Num_inf registers
		''' NumNf_inf first.
		''' </summary>
		Public ReadOnly Property NumNf_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumNf_inf") Then
					where = Me._clause.JoinConditions("NumNf_inf")
				Else
					where = New JoinCondition("NumNf_inf", _ItensNotaFiscal.Parameters.NumNf_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumServ_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumServ_inf") Then
					where = Me._clause.JoinConditions("NumServ_inf")
				Else
					where = New JoinCondition("NumServ_inf", _ItensNotaFiscal.Parameters.NumServ_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DescrServ_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("DescrServ_inf") Then
					where = Me._clause.JoinConditions("DescrServ_inf")
				Else
					where = New JoinCondition("DescrServ_inf", _ItensNotaFiscal.Parameters.DescrServ_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' On a hit the getter does two lookups, ContainsKey and then the indexer, and never calls
		''' AddJoinCondition. Rereading a column therefore leaves the JoinConditions count
		''' unchanged.
		''' </summary>
		Public ReadOnly Property ValTotServ_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValTotServ_inf") Then
					where = Me._clause.JoinConditions("ValTotServ_inf")
				Else
					where = New JoinCondition("ValTotServ_inf", _ItensNotaFiscal.Parameters.ValTotServ_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CalcImposto_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("CalcImposto_inf") Then
					where = Me._clause.JoinConditions("CalcImposto_inf")
				Else
					where = New JoinCondition("CalcImposto_inf", _ItensNotaFiscal.Parameters.CalcImposto_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CFOP_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("CFOP_inf") Then
					where = Me._clause.JoinConditions("CFOP_inf")
				Else
					where = New JoinCondition("CFOP_inf", _ItensNotaFiscal.Parameters.CFOP_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValUnit_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValUnit_inf") Then
					where = Me._clause.JoinConditions("ValUnit_inf")
				Else
					where = New JoinCondition("ValUnit_inf", _ItensNotaFiscal.Parameters.ValUnit_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Like every other column here, this property has no setter. The only way to change the
		''' condition is through members of the JoinCondition object it returns.
		''' </summary>
		Public ReadOnly Property Tipo_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Tipo_inf") Then
					where = Me._clause.JoinConditions("Tipo_inf")
				Else
					where = New JoinCondition("Tipo_inf", _ItensNotaFiscal.Parameters.Tipo_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTPis_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumSTPis_inf") Then
					where = Me._clause.JoinConditions("NumSTPis_inf")
				Else
					where = New JoinCondition("NumSTPis_inf", _ItensNotaFiscal.Parameters.NumSTPis_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTCofins_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumSTCofins_inf") Then
					where = Me._clause.JoinConditions("NumSTCofins_inf")
				Else
					where = New JoinCondition("NumSTCofins_inf", _ItensNotaFiscal.Parameters.NumSTCofins_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' The key, the name argument and the Parameters member all use the identical spelling
		''' "ValBasePisDebito_inf". That spelling is the rule that keeps the lookup and the created
		''' condition in step.
		''' </summary>
		Public ReadOnly Property ValBasePisDebito_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValBasePisDebito_inf") Then
					where = Me._clause.JoinConditions("ValBasePisDebito_inf")
				Else
					where = New JoinCondition("ValBasePisDebito_inf", _ItensNotaFiscal.Parameters.ValBasePisDebito_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcPisDebito_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("PorcPisDebito_inf") Then
					where = Me._clause.JoinConditions("PorcPisDebito_inf")
				Else
					where = New JoinCondition("PorcPisDebito_inf", _ItensNotaFiscal.Parameters.PorcPisDebito_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPisDebito_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValPisDebito_inf") Then
					where = Me._clause.JoinConditions("ValPisDebito_inf")
				Else
					where = New JoinCondition("ValPisDebito_inf", _ItensNotaFiscal.Parameters.ValPisDebito_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsDebito_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValBaseCofinsDebito_inf") Then
					where = Me._clause.JoinConditions("ValBaseCofinsDebito_inf")
				Else
					where = New JoinCondition("ValBaseCofinsDebito_inf", _ItensNotaFiscal.Parameters.ValBaseCofinsDebito_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCofinsDebito_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("PorcCofinsDebito_inf") Then
					where = Me._clause.JoinConditions("PorcCofinsDebito_inf")
				Else
					where = New JoinCondition("PorcCofinsDebito_inf", _ItensNotaFiscal.Parameters.PorcCofinsDebito_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCofinsDebito_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValCofinsDebito_inf") Then
					where = Me._clause.JoinConditions("ValCofinsDebito_inf")
				Else
					where = New JoinCondition("ValCofinsDebito_inf", _ItensNotaFiscal.Parameters.ValCofinsDebito_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Helpers built over the same JoinParameter share its JoinConditions. A condition created
		''' through one helper is found, not recreated, when another helper over that parameter
		''' reads STPis_inf.
		''' </summary>
		Public ReadOnly Property STPis_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("STPis_inf") Then
					where = Me._clause.JoinConditions("STPis_inf")
				Else
					where = New JoinCondition("STPis_inf", _ItensNotaFiscal.Parameters.STPis_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property STCofins_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("STCofins_inf") Then
					where = Me._clause.JoinConditions("STCofins_inf")
				Else
					where = New JoinCondition("STCofins_inf", _ItensNotaFiscal.Parameters.STCofins_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDesconto_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValDesconto_inf") Then
					where = Me._clause.JoinConditions("ValDesconto_inf")
				Else
					where = New JoinCondition("ValDesconto_inf", _ItensNotaFiscal.Parameters.ValDesconto_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' The Equal operand is fixed only at creation. A condition that is already in
		''' JoinConditions is returned as stored, whatever its operand now is.
		''' </summary>
		Public ReadOnly Property ValBaseCalculoISS_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValBaseCalculoISS_inf") Then
					where = Me._clause.JoinConditions("ValBaseCalculoISS_inf")
				Else
					where = New JoinCondition("ValBaseCalculoISS_inf", _ItensNotaFiscal.Parameters.ValBaseCalculoISS_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcISS_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("PorcISS_inf") Then
					where = Me._clause.JoinConditions("PorcISS_inf")
				Else
					where = New JoinCondition("PorcISS_inf", _ItensNotaFiscal.Parameters.PorcISS_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValISS_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValISS_inf") Then
					where = Me._clause.JoinConditions("ValISS_inf")
				Else
					where = New JoinCondition("ValISS_inf", _ItensNotaFiscal.Parameters.ValISS_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcISSRetido_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("PorcISSRetido_inf") Then
					where = Me._clause.JoinConditions("PorcISSRetido_inf")
				Else
					where = New JoinCondition("PorcISSRetido_inf", _ItensNotaFiscal.Parameters.PorcISSRetido_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValISSRetido_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ValISSRetido_inf") Then
					where = Me._clause.JoinConditions("ValISSRetido_inf")
				Else
					where = New JoinCondition("ValISSRetido_inf", _ItensNotaFiscal.Parameters.ValISSRetido_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same steps as the other columns. A miss both creates and registers the
		''' condition, so even a read made only to inspect the value changes the wrapped
		''' JoinParameter.
		''' </summary>
		Public ReadOnly Property NumApi_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumApi_inf") Then
					where = Me._clause.JoinConditions("NumApi_inf")
				Else
					where = New JoinCondition("NumApi_inf", _ItensNotaFiscal.Parameters.NumApi_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMscPlc_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("NumMscPlc_inf") Then
					where = Me._clause.JoinConditions("NumMscPlc_inf")
				Else
					where = New JoinCondition("NumMscPlc_inf", _ItensNotaFiscal.Parameters.NumMscPlc_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AnoPlc_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("AnoPlc_inf") Then
					where = Me._clause.JoinConditions("AnoPlc_inf")
				Else
					where = New JoinCondition("AnoPlc_inf", _ItensNotaFiscal.Parameters.AnoPlc_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Last column of the helper. Any new column needs its own property with the same three
		''' matching names, otherwise JoinClause has nothing to read from TearOff for it.
		''' </summary>
		Public ReadOnly Property ContaPlc_inf() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ContaPlc_inf") Then
					where = Me._clause.JoinConditions("ContaPlc_inf")
				Else
					where = New JoinCondition("ContaPlc_inf", _ItensNotaFiscal.Parameters.ContaPlc_inf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscal")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Set only by the constructor and read by every column property. The dictionary inside it
		''' is where conditions persist, independent of any one helper instance.
		''' </summary>
		Private _clause As JoinParameter
	End Class

	''' <summary>
	''' The JoinClause-level accessor adds a second cache on top of the helper. While
	''' _STCofins_inf_J is Nothing it asks TearOff, and afterwards it returns the field without
	''' consulting TearOff again.
	''' </summary>
	Public ReadOnly Property STCofins_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			' Nothing marks "not yet loaded". The first read fills the field, and every later read
			' on the same JoinClause returns that stored condition.
			If Me._STCofins_inf_J Is Nothing Then
				Me._STCofins_inf_J = TearOff.STCofins_inf
			End If
			Return Me._STCofins_inf_J
		End Get
	End Property

	''' <summary>
	''' Same lazy pattern. Two reads of ValDesconto_inf on one JoinClause give the same condition,
	''' and only the first one reaches TearOff and, through it, the JoinConditions dictionary.
	''' </summary>
	Public ReadOnly Property ValDesconto_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._ValDesconto_inf_J Is Nothing Then
				Me._ValDesconto_inf_J = TearOff.ValDesconto_inf
			End If
			Return Me._ValDesconto_inf_J
		End Get
	End Property

	''' <summary>
	''' The cache belongs to the JoinClause instance. A new JoinClause starts with this field empty
	''' and goes back through TearOff on its first read.
	''' </summary>
	Public ReadOnly Property ValBaseCalculoISS_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._ValBaseCalculoISS_inf_J Is Nothing Then
				Me._ValBaseCalculoISS_inf_J = TearOff.ValBaseCalculoISS_inf
			End If
			Return Me._ValBaseCalculoISS_inf_J
		End Get
	End Property

	''' <summary>
	''' If the TearOff helper registers the condition on a miss, the first read of PorcISS_inf here
	''' also adds that condition to the join. Later reads only return the cached field.
	''' </summary>
	Public ReadOnly Property PorcISS_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._PorcISS_inf_J Is Nothing Then
				Me._PorcISS_inf_J = TearOff.PorcISS_inf
			End If
			Return Me._PorcISS_inf_J
		End Get
	End Property

	''' <summary>
	''' Reading ValISS_inf here and then directly through TearOff yields the condition held under
	''' "ValISS_inf", provided AddJoinCondition stores it under that name.
	''' </summary>
	Public ReadOnly Property ValISS_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._ValISS_inf_J Is Nothing Then
				Me._ValISS_inf_J = TearOff.ValISS_inf
			End If
			Return Me._ValISS_inf_J
		End Get
	End Property

	''' <summary>
	''' Same cache-then-delegate steps. The per-column field name ends in _J and pairs one-to-one
	''' with this property.
	''' </summary>
	Public ReadOnly Property PorcISSRetido_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._PorcISSRetido_inf_J Is Nothing Then
				Me._PorcISSRetido_inf_J = TearOff.PorcISSRetido_inf
			End If
			Return Me._PorcISSRetido_inf_J
		End Get
	End Property

	''' <summary>
	''' No locking surrounds the check and assignment. The field is written at most once per
	''' instance for as long as TearOff returns a non-Nothing condition.
	''' </summary>
	Public ReadOnly Property ValISSRetido_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._ValISSRetido_inf_J Is Nothing Then
				Me._ValISSRetido_inf_J = TearOff.ValISSRetido_inf
			End If
			Return Me._ValISSRetido_inf_J
		End Get
	End Property

	''' <summary>
	''' Delegates to TearOff.NumApi_inf on first use and reuses the result. The condition's settings
	''' therefore live on the shared object, not in this field.
	''' </summary>
	Public ReadOnly Property NumApi_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._NumApi_inf_J Is Nothing Then
				Me._NumApi_inf_J = TearOff.NumApi_inf
			End If
			Return Me._NumApi_inf_J
		End Get
	End Property

	''' <summary>
	''' Same pattern as the neighbouring properties. The cached field and the TearOff property both
	''' carry the column's exact name.
	''' </summary>
	Public ReadOnly Property NumMscPlc_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._NumMscPlc_inf_J Is Nothing Then
				Me._NumMscPlc_inf_J = TearOff.NumMscPlc_inf
			End If
			Return Me._NumMscPlc_inf_J
		End Get
	End Property

	''' <summary>
	''' A first read here and a first read of ContaPlc_inf below each trigger one TearOff lookup.
	''' Their order decides the order in which any new conditions are registered.
	''' </summary>
	Public ReadOnly Property AnoPlc_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._AnoPlc_inf_J Is Nothing Then
				Me._AnoPlc_inf_J = TearOff.AnoPlc_inf
			End If
			Return Me._AnoPlc_inf_J
		End Get
	End Property

	''' <summary>
	''' Last cached column accessor. Its field, _ContaPlc_inf_J, follows the same
	''' Nothing-means-unloaded rule as the others.
	''' </summary>
	Public ReadOnly Property ContaPlc_inf() As Talledex.UAU.DAL.JoinCondition
		Get
			If Me._ContaPlc_inf_J Is Nothing Then
				Me._ContaPlc_inf_J = TearOff.ContaPlc_inf
			End If
			Return Me._ContaPlc_inf_J
		End Get
	End Property

End Class

#End Region

#Region "Aliased Where ClauseProxy Class"
''' <summary>
''' Hidden from COM like the helper. It adds a typed default indexer to ListJoinsParameter, so
''' callers get a JoinClause for an alias instead of the base item.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	''' <summary>
	''' No setup beyond the base constructor.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Wraps the base entry for the alias on every access. Two reads of proxy("x") yield two
	''' separate JoinClause objects, so the per-column caches filled through one are empty in the
	''' other. Keep the returned JoinClause in a variable when several columns are needed.
	''' </summary>
	Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			' The Contains check lets an unknown alias return Nothing rather than reaching
			' MyBase.Item with a missing alias.
			If Me.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			End If
			' Callers must test for Nothing before reading a column, or the property access throws
			' a NullReferenceException.
			Return Nothing
		End Get
	End Property
End Class

#End Region

End Class
