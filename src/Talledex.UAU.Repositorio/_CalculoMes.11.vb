' Builds join conditions for the CalculoMes entity: a join proxy looks up join clauses by table or
' alias, and a tear-off nested in JoinClause gives one join condition per column. JoinsProxy's
' indexer wraps whatever the base ListJoinsParameter holds under an alias in a new JoinClause, or
' gives Nothing when the alias is absent. Each tear-off property works as get-or-create on the
' shared _clause. The first read builds a JoinCondition from the matching _CalculoMes.Parameters
' entry with the Equal operand and registers it through AddJoinCondition, and later reads return
' the stored instance from JoinConditions. Reading a property therefore adds a condition, and
' changes made to the result stay with the clause.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CalculoMes
	Inherits SqlClientEntity

#Region "Joins"
	''' <summary>
	''' <para>Represents the available joins for this query.</para>
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Takes no arguments and adds no state of its own, so the proxy starts with whatever the
		''' base ListJoinsParameter constructor sets up.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub
		''' <summary>
		''' <para>Returns a given joined clause from 'Joined Table Name/Alias'.</para>
		''' </summary>
		''' <param name="JoinedAlias">table/Alias name</param>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Checking Contains first makes an unknown alias give Nothing instead of going to
				' the base indexer, so callers must test the result before reading conditions from
				' it.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every call, so two lookups of the same
					' alias return two distinct wrapper objects around the base entry stored under
					' that alias.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An alias with no join comes back as Nothing, for example Item("X") on a
					' proxy that never had a join called "X" added.
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' <para>Provides access to the associated conditions in a foreign <see cref="Join"/> clause.</para>
	''' </summary>
	Partial Public Class JoinClause
		''' <summary>
		''' <para>Provides access to the parameters associated with a foreign <see cref="Join"/>.</para>
		''' </summary>
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Get-or-create: on an empty _clause the first read finds no "CodSitF_CalM" key,
			''' creates and adds a condition, and returns it. A second read takes the ContainsKey
			''' branch and returns that stored object.
			''' </summary>
			Public ReadOnly Property CodSitF_CalM() As JoinCondition
				Get
					' The lookup key and the name given to the JoinCondition constructor are the
					' same literal. The check can find the earlier condition only if both strings
					' stay identical.
					if (_clause.JoinConditions.ContainsKey("CodSitF_CalM")) then
						return _clause.JoinConditions("CodSitF_CalM")
					else
						' The new condition takes the Equal operand, the False and Nothing
						' arguments, an empty string, and "CalculoMes" as its last argument. Every
						' property in this tear-off passes those same values and differs only in
						' the column name and parameter.
						Dim e As New JoinCondition("CodSitF_CalM", UAU.Repositorio._CalculoMes.Parameters.CodSitF_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						' Registering the condition before returning it keeps the object the
						' caller modifies attached to _clause.
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' A read adds a condition as a side effect, so touching this property adds a
			''' "NumCotaSalFam_CalM" condition to _clause even if the caller never sets it.
			''' </summary>
			Public ReadOnly Property NumCotaSalFam_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("NumCotaSalFam_CalM")) then
						return _clause.JoinConditions("NumCotaSalFam_CalM")
					else
						Dim e As New JoinCondition("NumCotaSalFam_CalM", UAU.Repositorio._CalculoMes.Parameters.NumCotaSalFam_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Returns the existing "NumFalta_CalM" condition when one is present, so repeated
			''' reads give the same object.
			''' </summary>
			Public ReadOnly Property NumFalta_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("NumFalta_CalM")) then
						return _clause.JoinConditions("NumFalta_CalM")
					else
						Dim e As New JoinCondition("NumFalta_CalM", UAU.Repositorio._CalculoMes.Parameters.NumFalta_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Its parameter comes from _CalculoMes.Parameters.PorcAliqIrrf_CalM, the entry with
			''' the same name as the property.
			''' </summary>
			Public ReadOnly Property PorcAliqIrrf_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("PorcAliqIrrf_CalM")) then
						return _clause.JoinConditions("PorcAliqIrrf_CalM")
					else
						Dim e As New JoinCondition("PorcAliqIrrf_CalM", UAU.Repositorio._CalculoMes.Parameters.PorcAliqIrrf_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Changes made to the returned object persist because the stored instance is what
			''' later reads of "ValorDepIrrf_CalM" hand back.
			''' </summary>
			Public ReadOnly Property ValorDepIrrf_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ValorDepIrrf_CalM")) then
						return _clause.JoinConditions("ValorDepIrrf_CalM")
					else
						Dim e As New JoinCondition("ValorDepIrrf_CalM", UAU.Repositorio._CalculoMes.Parameters.ValorDepIrrf_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The new condition starts with Equal as its operand. A caller wanting another
			''' comparison must change it on the returned object.
			''' </summary>
			Public ReadOnly Property ValorDespMedIrrf_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ValorDespMedIrrf_CalM")) then
						return _clause.JoinConditions("ValorDespMedIrrf_CalM")
					else
						Dim e As New JoinCondition("ValorDespMedIrrf_CalM", UAU.Repositorio._CalculoMes.Parameters.ValorDespMedIrrf_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Same get-or-create pattern, keyed on "QtdeHExtra_CalM".
			''' </summary>
			Public ReadOnly Property QtdeHExtra_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("QtdeHExtra_CalM")) then
						return _clause.JoinConditions("QtdeHExtra_CalM")
					else
						Dim e As New JoinCondition("QtdeHExtra_CalM", UAU.Repositorio._CalculoMes.Parameters.QtdeHExtra_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Once added, the "ValorRemuneracao_CalM" condition stays in _clause's JoinConditions,
			''' and later reads go through the ContainsKey branch.
			''' </summary>
			Public ReadOnly Property ValorRemuneracao_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ValorRemuneracao_CalM")) then
						return _clause.JoinConditions("ValorRemuneracao_CalM")
					else
						Dim e As New JoinCondition("ValorRemuneracao_CalM", UAU.Repositorio._CalculoMes.Parameters.ValorRemuneracao_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The condition is built from _CalculoMes.Parameters.UsrCad_CalM and stored under
			''' "UsrCad_CalM".
			''' </summary>
			Public ReadOnly Property UsrCad_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("UsrCad_CalM")) then
						return _clause.JoinConditions("UsrCad_CalM")
					else
						Dim e As New JoinCondition("UsrCad_CalM", UAU.Repositorio._CalculoMes.Parameters.UsrCad_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The first read creates the "DataCad_CalM" condition. After that, this getter only
			''' reads from _clause.
			''' </summary>
			Public ReadOnly Property DataCad_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("DataCad_CalM")) then
						return _clause.JoinConditions("DataCad_CalM")
					else
						Dim e As New JoinCondition("DataCad_CalM", UAU.Repositorio._CalculoMes.Parameters.DataCad_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' A condition already registered as "Empresa_CalM" by any earlier access is returned
			''' as is, without a new one being built.
			''' </summary>
			Public ReadOnly Property Empresa_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("Empresa_CalM")) then
						return _clause.JoinConditions("Empresa_CalM")
					else
						Dim e As New JoinCondition("Empresa_CalM", UAU.Repositorio._CalculoMes.Parameters.Empresa_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Uses the same key "Obra_CalM" for lookup and construction, so the stored condition
			''' is found on the next read.
			''' </summary>
			Public ReadOnly Property Obra_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("Obra_CalM")) then
						return _clause.JoinConditions("Obra_CalM")
					else
						Dim e As New JoinCondition("Obra_CalM", UAU.Repositorio._CalculoMes.Parameters.Obra_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The "ValorBruto_CalM" condition is created lazily with the Equal operand.
			''' </summary>
			Public ReadOnly Property ValorBruto_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ValorBruto_CalM")) then
						return _clause.JoinConditions("ValorBruto_CalM")
					else
						Dim e As New JoinCondition("ValorBruto_CalM", UAU.Repositorio._CalculoMes.Parameters.ValorBruto_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Returns the shared "CEIObra_CalM" instance, so all callers of this property see one
			''' condition.
			''' </summary>
			Public ReadOnly Property CEIObra_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("CEIObra_CalM")) then
						return _clause.JoinConditions("CEIObra_CalM")
					else
						Dim e As New JoinCondition("CEIObra_CalM", UAU.Repositorio._CalculoMes.Parameters.CEIObra_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The condition is built from the QtdeRemuneracao_CalM entry in
			''' _CalculoMes.Parameters.
			''' </summary>
			Public ReadOnly Property QtdeRemuneracao_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("QtdeRemuneracao_CalM")) then
						return _clause.JoinConditions("QtdeRemuneracao_CalM")
					else
						Dim e As New JoinCondition("QtdeRemuneracao_CalM", UAU.Repositorio._CalculoMes.Parameters.QtdeRemuneracao_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Reading it from two places returns one "PorcAliqInss_CalM" object. The second reader
			''' sees what the first one set.
			''' </summary>
			Public ReadOnly Property PorcAliqInss_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("PorcAliqInss_CalM")) then
						return _clause.JoinConditions("PorcAliqInss_CalM")
					else
						Dim e As New JoinCondition("PorcAliqInss_CalM", UAU.Repositorio._CalculoMes.Parameters.PorcAliqInss_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' If no condition exists yet, one is added for "NumProc_CalM" before it is returned.
			''' </summary>
			Public ReadOnly Property NumProc_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("NumProc_CalM")) then
						return _clause.JoinConditions("NumProc_CalM")
					else
						Dim e As New JoinCondition("NumProc_CalM", UAU.Repositorio._CalculoMes.Parameters.NumProc_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The "LancManual_CalM" condition is made on first read and reused after that.
			''' </summary>
			Public ReadOnly Property LancManual_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("LancManual_CalM")) then
						return _clause.JoinConditions("LancManual_CalM")
					else
						Dim e As New JoinCondition("LancManual_CalM", UAU.Repositorio._CalculoMes.Parameters.LancManual_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Its key "EmpresaProc_CalM" is distinct from "Empresa_CalM", so the two properties
			''' add and return separate conditions.
			''' </summary>
			Public ReadOnly Property EmpresaProc_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("EmpresaProc_CalM")) then
						return _clause.JoinConditions("EmpresaProc_CalM")
					else
						Dim e As New JoinCondition("EmpresaProc_CalM", UAU.Repositorio._CalculoMes.Parameters.EmpresaProc_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Likewise, "ObraProc_CalM" is its own key and does not share a condition with
			''' Obra_CalM.
			''' </summary>
			Public ReadOnly Property ObraProc_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ObraProc_CalM")) then
						return _clause.JoinConditions("ObraProc_CalM")
					else
						Dim e As New JoinCondition("ObraProc_CalM", UAU.Repositorio._CalculoMes.Parameters.ObraProc_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Built from _CalculoMes.Parameters.DataPgto_CalM with the Equal operand.
			''' </summary>
			Public ReadOnly Property DataPgto_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("DataPgto_CalM")) then
						return _clause.JoinConditions("DataPgto_CalM")
					else
						Dim e As New JoinCondition("DataPgto_CalM", UAU.Repositorio._CalculoMes.Parameters.DataPgto_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The "ValorProvRemuneracao_CalM" condition is added to _clause on first access and
			''' returned from JoinConditions afterwards.
			''' </summary>
			Public ReadOnly Property ValorProvRemuneracao_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ValorProvRemuneracao_CalM")) then
						return _clause.JoinConditions("ValorProvRemuneracao_CalM")
					else
						Dim e As New JoinCondition("ValorProvRemuneracao_CalM", UAU.Repositorio._CalculoMes.Parameters.ValorProvRemuneracao_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Same get-or-create logic, keyed on "ValorDescRemuneracao_CalM".
			''' </summary>
			Public ReadOnly Property ValorDescRemuneracao_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ValorDescRemuneracao_CalM")) then
						return _clause.JoinConditions("ValorDescRemuneracao_CalM")
					else
						Dim e As New JoinCondition("ValorDescRemuneracao_CalM", UAU.Repositorio._CalculoMes.Parameters.ValorDescRemuneracao_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Returns the registered "ValorFgtsD_CalM" condition, or creates and registers it if
			''' it is absent.
			''' </summary>
			Public ReadOnly Property ValorFgtsD_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ValorFgtsD_CalM")) then
						return _clause.JoinConditions("ValorFgtsD_CalM")
					else
						Dim e As New JoinCondition("ValorFgtsD_CalM", UAU.Repositorio._CalculoMes.Parameters.ValorFgtsD_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Keyed on "CAP_CalM", which is also the name given to the new JoinCondition.
			''' </summary>
			Public ReadOnly Property CAP_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("CAP_CalM")) then
						return _clause.JoinConditions("CAP_CalM")
					else
						Dim e As New JoinCondition("CAP_CalM", UAU.Repositorio._CalculoMes.Parameters.CAP_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Uses its own key, "DataPrevistaPgto_CalM", so it does not share a condition with
			''' DataPgto_CalM.
			''' </summary>
			Public ReadOnly Property DataPrevistaPgto_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("DataPrevistaPgto_CalM")) then
						return _clause.JoinConditions("DataPrevistaPgto_CalM")
					else
						Dim e As New JoinCondition("DataPrevistaPgto_CalM", UAU.Repositorio._CalculoMes.Parameters.DataPrevistaPgto_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The "ValSalBase_CalM" condition uses the matching entry in _CalculoMes.Parameters.
			''' </summary>
			Public ReadOnly Property ValSalBase_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("ValSalBase_CalM")) then
						return _clause.JoinConditions("ValSalBase_CalM")
					else
						Dim e As New JoinCondition("ValSalBase_CalM", UAU.Repositorio._CalculoMes.Parameters.ValSalBase_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The first read adds "CodCargo_CalM" to _clause, and later reads only look it up.
			''' </summary>
			Public ReadOnly Property CodCargo_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("CodCargo_CalM")) then
						return _clause.JoinConditions("CodCargo_CalM")
					else
						Dim e As New JoinCondition("CodCargo_CalM", UAU.Repositorio._CalculoMes.Parameters.CodCargo_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Returns one shared "CodDep_CalM" condition per _clause.
			''' </summary>
			Public ReadOnly Property CodDep_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("CodDep_CalM")) then
						return _clause.JoinConditions("CodDep_CalM")
					else
						Dim e As New JoinCondition("CodDep_CalM", UAU.Repositorio._CalculoMes.Parameters.CodDep_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Created with Equal as its operand and "CalculoMes" as its last argument, as in the
			''' other properties.
			''' </summary>
			Public ReadOnly Property Reintegrado_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("Reintegrado_CalM")) then
						return _clause.JoinConditions("Reintegrado_CalM")
					else
						Dim e As New JoinCondition("Reintegrado_CalM", UAU.Repositorio._CalculoMes.Parameters.Reintegrado_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Its key, "BaseBrutaIRRF_CalM", is distinct from "BaseBrutaIRRFDifFerias_CalM", so
			''' each has its own condition.
			''' </summary>
			Public ReadOnly Property BaseBrutaIRRF_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("BaseBrutaIRRF_CalM")) then
						return _clause.JoinConditions("BaseBrutaIRRF_CalM")
					else
						Dim e As New JoinCondition("BaseBrutaIRRF_CalM", UAU.Repositorio._CalculoMes.Parameters.BaseBrutaIRRF_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Uses its own key, "VlrDedIRRFPensao_CalM", so its condition is separate from
			''' VlrDedIRRFPensaoDifFerias_CalM's.
			''' </summary>
			Public ReadOnly Property VlrDedIRRFPensao_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("VlrDedIRRFPensao_CalM")) then
						return _clause.JoinConditions("VlrDedIRRFPensao_CalM")
					else
						Dim e As New JoinCondition("VlrDedIRRFPensao_CalM", UAU.Repositorio._CalculoMes.Parameters.VlrDedIRRFPensao_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' The "IndicaCalculoIRRF_CalM" condition is added to _clause the first time it is
			''' read.
			''' </summary>
			Public ReadOnly Property IndicaCalculoIRRF_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("IndicaCalculoIRRF_CalM")) then
						return _clause.JoinConditions("IndicaCalculoIRRF_CalM")
					else
						Dim e As New JoinCondition("IndicaCalculoIRRF_CalM", UAU.Repositorio._CalculoMes.Parameters.IndicaCalculoIRRF_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Builds the "BaseBrutaIRRFDifFerias_CalM" condition from the parameter of the same
			''' name on first read and reuses it after that.
			''' </summary>
			Public ReadOnly Property BaseBrutaIRRFDifFerias_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("BaseBrutaIRRFDifFerias_CalM")) then
						return _clause.JoinConditions("BaseBrutaIRRFDifFerias_CalM")
					else
						Dim e As New JoinCondition("BaseBrutaIRRFDifFerias_CalM", UAU.Repositorio._CalculoMes.Parameters.BaseBrutaIRRFDifFerias_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

			''' <summary>
			''' Same get-or-create pattern, keyed on "VlrDedIRRFPensaoDifFerias_CalM". The stored
			''' instance is returned on every later read.
			''' </summary>
			Public ReadOnly Property VlrDedIRRFPensaoDifFerias_CalM() As JoinCondition
				Get
					if (_clause.JoinConditions.ContainsKey("VlrDedIRRFPensaoDifFerias_CalM")) then
						return _clause.JoinConditions("VlrDedIRRFPensaoDifFerias_CalM")
					else
						Dim e As New JoinCondition("VlrDedIRRFPensaoDifFerias_CalM", UAU.Repositorio._CalculoMes.Parameters.VlrDedIRRFPensaoDifFerias_CalM, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoMes")
						_clause.AddJoinCondition(e)
						return e
					end if
				End Get
			End Property

		End Class
	End Class
#End Region

End Class
