' Exposes one join condition per ProvDescEmp column, for use when this entity takes part in a
' join, plus an indexer that finds a stored join by alias. Each TearOffJoinParameter property
' looks up its column name in the JoinConditions dictionary of the shared _clause object. On first
' read it creates an equality JoinCondition and registers it there; on later reads it returns the
' stored one. A clause therefore gains conditions only for the properties a caller actually reads,
' in the order they are first read, and at most one per column. JoinsProxy sits on
' ListJoinsParameter and wraps each stored join, found by its alias, in a new JoinClause.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ProvDescEmp
     Inherits Talledex.UAU.DAL.SqlClientEntity

Partial Public Class JoinClause


Partial Public Class TearOffJoinParameter

''' <summary>
''' The first read creates the condition and registers it on _clause. Later reads return that same
''' registered object, so a caller can fetch it again without adding a second CodEventoRes_PDEmp
''' entry.
''' </summary>
Public ReadOnly Property CodEventoRes_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		' The key string here, the name given to the constructor and the key used in the Else
		' branch must stay identical. The cached path relies on AddJoinCondition storing the
		' condition under the name passed to the constructor. If the three differed, every read
		' would build and add another condition.
		If Not _clause.JoinConditions.ContainsKey("CodEventoRes_PDEmp") Then
			' The constructor receives the column name, the matching Parameters entry, an empty
			' string, the Equal operand, False, Nothing and the entity name "ProvDescEmp". Across
			' the properties in this class only the first two arguments change; the other five are
			' the same in each.
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodEventoRes_PDEmp", Parameters.CodEventoRes_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			' Registration comes before the return, so the next read of this property finds the
			' key and takes the Else branch.
			_clause.AddJoinCondition(where)
			return where
		Else
			' Example: reading CodEventoRes_PDEmp twice adds one condition on the first read. The
			' second read lands here and hands back that same object from the dictionary.
			Return _clause.JoinConditions("CodEventoRes_PDEmp")
		End If
	End Get
End Property

''' <summary>
''' Uses the same create-or-fetch steps, keyed by "CodEventoPonto_PDEmp"; reading it does not touch
''' the CodEventoRes_PDEmp entry.
''' </summary>
Public ReadOnly Property CodEventoPonto_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("CodEventoPonto_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodEventoPonto_PDEmp", Parameters.CodEventoPonto_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("CodEventoPonto_PDEmp")
		End If
	End Get
End Property

''' <summary>
''' A clause on which this getter is never read holds no Salario_PDEmp condition at all, because
''' creation happens only inside the getter.
''' </summary>
Public ReadOnly Property Salario_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("Salario_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("Salario_PDEmp", Parameters.Salario_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("Salario_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property Anexos_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("Anexos_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("Anexos_PDEmp", Parameters.Anexos_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("Anexos_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property NumProcINSS_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		' ContainsKey and the add are two separate steps with no lock, so two threads reading this
		' property on one clause at once could both reach the add.
		If Not _clause.JoinConditions.ContainsKey("NumProcINSS_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("NumProcINSS_PDEmp", Parameters.NumProcINSS_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("NumProcINSS_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property NumProcIRRF_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("NumProcIRRF_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("NumProcIRRF_PDEmp", Parameters.NumProcIRRF_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("NumProcIRRF_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property NumProcFGTS_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("NumProcFGTS_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("NumProcFGTS_PDEmp", Parameters.NumProcFGTS_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("NumProcFGTS_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property VerbaIrrfPlr_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		' The mixed case of "VerbaIrrfPlr_PDEmp" has to match exactly in all three string
		' literals. Otherwise the lookup depends on whatever comparer the dictionary uses.
		If Not _clause.JoinConditions.ContainsKey("VerbaIrrfPlr_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("VerbaIrrfPlr_PDEmp", Parameters.VerbaIrrfPlr_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("VerbaIrrfPlr_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property DiasHoras_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("DiasHoras_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DiasHoras_PDEmp", Parameters.DiasHoras_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("DiasHoras_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property CodIncINSS_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("CodIncINSS_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodIncINSS_PDEmp", Parameters.CodIncINSS_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("CodIncINSS_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property CodIncIRRF_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("CodIncIRRF_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodIncIRRF_PDEmp", Parameters.CodIncIRRF_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("CodIncIRRF_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property CodIncFGTS_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("CodIncFGTS_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CodIncFGTS_PDEmp", Parameters.CodIncFGTS_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("CodIncFGTS_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property ExtensaoDecisao_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("ExtensaoDecisao_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("ExtensaoDecisao_PDEmp", Parameters.ExtensaoDecisao_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("ExtensaoDecisao_PDEmp")
		End If
	End Get
End Property

''' <summary>
''' Like every property here, this condition starts with the Equal operand. InicioValidade_PDEmp
''' gets no range operand even though it pairs with TerminoValidade_PDEmp below.
''' </summary>
Public ReadOnly Property InicioValidade_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("InicioValidade_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("InicioValidade_PDEmp", Parameters.InicioValidade_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("InicioValidade_PDEmp")
		End If
	End Get
End Property

''' <summary>
''' Reading the validity end after the validity start registers it second on _clause; reading them
''' in the other order reverses their registration order.
''' </summary>
Public ReadOnly Property TerminoValidade_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("TerminoValidade_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("TerminoValidade_PDEmp", Parameters.TerminoValidade_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("TerminoValidade_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property DiasTrabDescFolha_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("DiasTrabDescFolha_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DiasTrabDescFolha_PDEmp", Parameters.DiasTrabDescFolha_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("DiasTrabDescFolha_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("DiasTrabDescAdiant_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DiasTrabDescAdiant_PDEmp", Parameters.DiasTrabDescAdiant_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("DiasTrabDescAdiant_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("DiasTrabDescRescisao_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("DiasTrabDescRescisao_PDEmp", Parameters.DiasTrabDescRescisao_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("DiasTrabDescRescisao_PDEmp")
		End If
	End Get
End Property

''' <summary>
''' The returned object is the one stored in _clause.JoinConditions. Anything the caller changes on
''' it is seen by later reads, because they return that same stored object.
''' </summary>
Public ReadOnly Property CapEstorno_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("CapEstorno_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("CapEstorno_PDEmp", Parameters.CapEstorno_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("CapEstorno_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property Observacao_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("Observacao_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("Observacao_PDEmp", Parameters.Observacao_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("Observacao_PDEmp")
		End If
	End Get
End Property

''' <summary>
''' Reading Natureza_PDEmp does not register any other column; each property adds only its own key.
''' </summary>
Public ReadOnly Property Natureza_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("Natureza_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("Natureza_PDEmp", Parameters.Natureza_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("Natureza_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property Alocacao_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("Alocacao_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("Alocacao_PDEmp", Parameters.Alocacao_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("Alocacao_PDEmp")
		End If
	End Get
End Property

Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("AlocacaoDiasTrabDesc_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("AlocacaoDiasTrabDesc_PDEmp", Parameters.AlocacaoDiasTrabDesc_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("AlocacaoDiasTrabDesc_PDEmp")
		End If
	End Get
End Property

''' <summary>
''' To add a column, copy this block. Put the new name in all three string literals and use a
''' matching entry on Parameters.
''' </summary>
Public ReadOnly Property IncImp_PDEmp() As Talledex.UAU.DAL.JoinCondition
	Get
		If Not _clause.JoinConditions.ContainsKey("IncImp_PDEmp") Then
			Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition("IncImp_PDEmp", Parameters.IncImp_PDEmp, "", WhereParameter.Operand.Equal, False, nothing, "ProvDescEmp")
			_clause.AddJoinCondition(where)
			return where
		Else
			Return _clause.JoinConditions("IncImp_PDEmp")
		End If
	End Get
End Property

End Class

End Class

''' <summary>
''' Excluded from COM visibility. Adds only an alias indexer over the joins that ListJoinsParameter
''' already holds.
''' </summary>
<ComVisible(False)> Public Class JoinsProxy
Inherits ListJoinsParameter

''' <summary>
''' Overloads hides the base indexer for string arguments, so indexing a JoinsProxy by alias returns
''' a JoinClause rather than the base item type.
''' </summary>
Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
Get
	' Testing Contains first means a missing alias yields Nothing without calling MyBase.Item.
	' Callers must check for Nothing before reading a condition through the result, or the chained
	' access fails with a NullReferenceException.
	If Me.Contains(JoinedAlias) then
		' Every indexer read builds a new JoinClause around the base item. Two reads of the same
		' alias therefore give two different JoinClause objects, and a reference comparison
		' between them is False.
		Return New JoinClause(MyBase.Item(JoinedAlias))
	Else
		' An empty or unknown alias ends here, because only a Contains match reaches the wrapping
		' branch.
		Return nothing
	End If
End Get
End Property

End Class

End Class
