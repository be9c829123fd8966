' Provides, through the nested TearOffJoinParameter class, one read-only property per
' CapacitacaoRH field, and each property yields a JoinCondition that a join clause can use. Each
' getter looks up its own name in the JoinConditions collection of the clause held in _clause. If
' the name is found, the stored condition is returned. Otherwise the getter builds a condition
' from the matching _CapacitacaoRH.Parameters entry with an Equal operand and the "CapacitacaoRH"
' string, registers it with AddJoinCondition and returns it. That collection is the only state the
' getters share, so reading a property changes the clause, and later reads return the same object.
' Since no getter depends on another, they can be read in any order.
Partial Public MustInherit Class _CapacitacaoRH
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Inner Classes"

#Region "JoinClause - Inner Class of _CapacitacaoRH"

    Partial Public Class JoinClause

#Region "TearOffJoinParameter"

        Partial Public Class TearOffJoinParameter


#Region "DtAdimissao_CapRH"

	''' <summary>
	''' Reading this property has a side effect: the first read adds a "DtAdimissao_CapRH" entry to
	''' the clause's JoinConditions, even if the caller discards the returned object.
	''' </summary>
	Public ReadOnly Property DtAdimissao_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			' Both branches assign e before the Return, so the getter returns either the condition
			' already held by the clause or the one it has just registered.
			Dim e As Talledex.UAU.DAL.JoinCondition
			' The same literal serves as the lookup key, the indexer key and the condition's first
			' constructor argument. Keep all three identical when editing, or a later read may
			' fail to find the condition this getter registered.
			If Me._clause.JoinConditions.ContainsKey("DtAdimissao_CapRH") Then
				e = Me._clause.JoinConditions("DtAdimissao_CapRH")
			Else
				' Worked trace: on a clause with no conditions, the first read misses here and
				' builds a condition from Parameters.DtAdimissao_CapRH with Operand.Equal. A
				' second read then passes ContainsKey and returns that same object.
				e = New Talledex.UAU.DAL.JoinCondition("DtAdimissao_CapRH", _CapacitacaoRH.Parameters.DtAdimissao_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				' Registering before returning is what lets the next read find this object.
				' Without this call, each read would miss again and hand out a new condition that
				' the clause never sees.
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "DtDemissao_CapRH"

	''' <summary>
	''' Follows the same get-or-create pattern for "DtDemissao_CapRH". Because the returned object
	''' is the one stored in the clause, any change a caller makes to it is visible through the
	''' clause.
	''' </summary>
	Public ReadOnly Property DtDemissao_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("DtDemissao_CapRH") Then
				e = Me._clause.JoinConditions("DtDemissao_CapRH")
			Else
				' Only the name literal and the Parameters member differ between these getters.
				' The empty string, Equal operand, False, Nothing and "CapacitacaoRH" arguments
				' are the same in all 46 of them.
				e = New Talledex.UAU.DAL.JoinCondition("DtDemissao_CapRH", _CapacitacaoRH.Parameters.DtDemissao_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "MotivoDemi_CapRH"

	''' <summary>
	''' Reading MotivoDemi_CapRH twice gives one stored condition, not two, so repeated access from
	''' calling code does not add a second entry to the clause.
	''' </summary>
	Public ReadOnly Property MotivoDemi_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			' A hit returns the stored condition untouched, so settings an earlier caller applied
			' to it are kept rather than reset to Equal.
			If Me._clause.JoinConditions.ContainsKey("MotivoDemi_CapRH") Then
				e = Me._clause.JoinConditions("MotivoDemi_CapRH")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("MotivoDemi_CapRH", _CapacitacaoRH.Parameters.MotivoDemi_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "Curr_CapRH"

	''' <summary>
	''' Curr_CapRH passes _CapacitacaoRH.Parameters.Curr_CapRH, the entry named like this property.
	''' Pairing a getter with a different Parameters member would bind its condition to another
	''' parameter while keeping this key.
	''' </summary>
	Public ReadOnly Property Curr_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Curr_CapRH") Then
				e = Me._clause.JoinConditions("Curr_CapRH")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("Curr_CapRH", _CapacitacaoRH.Parameters.Curr_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				' The clause now owns this condition, and every later read of Curr_CapRH on the
				' same clause returns it.
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "Anexos_CapRH"

	''' <summary>
	''' Get-or-create for "Anexos_CapRH": the condition is only built when the clause's collection
	''' lacks that key.
	''' </summary>
	Public ReadOnly Property Anexos_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Anexos_CapRH") Then
				e = Me._clause.JoinConditions("Anexos_CapRH")
			Else
				' A new condition always starts with Operand.Equal. Any other comparison has to be
				' set on the returned object by the caller.
				e = New Talledex.UAU.DAL.JoinCondition("Anexos_CapRH", _CapacitacaoRH.Parameters.Anexos_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "PorcAdiant_CapRH"

	''' <summary>
	''' Same pattern for "PorcAdiant_CapRH". The key literal and the Parameters member both repeat
	''' the property name exactly.
	''' </summary>
	Public ReadOnly Property PorcAdiant_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("PorcAdiant_CapRH") Then
				e = Me._clause.JoinConditions("PorcAdiant_CapRH")
			Else
				' Built only on the first read against this clause; later reads take the
				' ContainsKey branch above.
				e = New Talledex.UAU.DAL.JoinCondition("PorcAdiant_CapRH", _CapacitacaoRH.Parameters.PorcAdiant_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "Adiant_CapRH"

	''' <summary>
	''' Yields the "Adiant_CapRH" condition. Note that its key differs from "PorcAdiant_CapRH"
	''' above, so the two getters never share an entry.
	''' </summary>
	Public ReadOnly Property Adiant_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Adiant_CapRH") Then
				e = Me._clause.JoinConditions("Adiant_CapRH")
			Else
				' Uses Parameters.Adiant_CapRH, not the PorcAdiant entry, which keeps the two
				' similarly named conditions bound to separate parameters.
				e = New Talledex.UAU.DAL.JoinCondition("Adiant_CapRH", _CapacitacaoRH.Parameters.Adiant_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "Empresa_CapRH"

	''' <summary>
	''' Same get-or-create pattern for "Empresa_CapRH"; the state is held per clause instance, not
	''' per getter.
	''' </summary>
	Public ReadOnly Property Empresa_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Empresa_CapRH") Then
				e = Me._clause.JoinConditions("Empresa_CapRH")
			Else
				' The trailing "CapacitacaoRH" argument ties this condition to the same name as
				' every other getter in this class.
				e = New Talledex.UAU.DAL.JoinCondition("Empresa_CapRH", _CapacitacaoRH.Parameters.Empresa_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "Obra_CapRH"

	''' <summary>
	''' Yields the "Obra_CapRH" condition. Reading it on a second clause instance builds a separate
	''' condition for that clause, since the lookup only consults Me._clause.
	''' </summary>
	Public ReadOnly Property Obra_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Obra_CapRH") Then
				e = Me._clause.JoinConditions("Obra_CapRH")
			Else
				' On a miss, a new condition is created from Parameters.Obra_CapRH with the shared
				' default arguments.
				e = New Talledex.UAU.DAL.JoinCondition("Obra_CapRH", _CapacitacaoRH.Parameters.Obra_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "CodSitR_CapRH"

	''' <summary>
	''' Get-or-create for "CodSitR_CapRH"; this key is distinct from "CodSitF_CapRH" below, despite
	''' the similar spelling.
	''' </summary>
	Public ReadOnly Property CodSitR_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("CodSitR_CapRH") Then
				e = Me._clause.JoinConditions("CodSitR_CapRH")
			Else
				' Built with Parameters.CodSitR_CapRH. Swapping in the CodSitF member here would
				' register a condition whose name and parameter disagree.
				e = New Talledex.UAU.DAL.JoinCondition("CodSitR_CapRH", _CapacitacaoRH.Parameters.CodSitR_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "CodCTrab_CapRH"

	''' <summary>
	''' Same pattern for "CodCTrab_CapRH": look up, build on a miss, register, then return the
	''' stored instance.
	''' </summary>
	Public ReadOnly Property CodCTrab_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("CodCTrab_CapRH") Then
				e = Me._clause.JoinConditions("CodCTrab_CapRH")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("CodCTrab_CapRH", _CapacitacaoRH.Parameters.CodCTrab_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "CodSitF_CapRH"

	''' <summary>
	''' Yields the "CodSitF_CapRH" condition, kept apart from the CodSitR entry by its own key
	''' literal.
	''' </summary>
	Public ReadOnly Property CodSitF_CapRH() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("CodSitF_CapRH") Then
				e = Me._clause.JoinConditions("CodSitF_CapRH")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("CodSitF_CapRH", _CapacitacaoRH.Parameters.CodSitF_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "CodPesSind_CapRh"

	''' <summary>
	''' From here on, most names end in "_CapRh" rather than "_CapRH". The key literal follows the
	''' property name exactly, so any code that looks these conditions up by name must use this
	''' spelling.
	''' </summary>
	Public ReadOnly Property CodPesSind_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("CodPesSind_CapRh") Then
				e = Me._clause.JoinConditions("CodPesSind_CapRh")
			Else
				' The Parameters member uses the same "_CapRh" casing as the key, so the name and
				' the parameter stay aligned.
				e = New Talledex.UAU.DAL.JoinCondition("CodPesSind_CapRh", _CapacitacaoRH.Parameters.CodPesSind_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "CodRes_CapRh"

	''' <summary>
	''' Same get-or-create pattern for "CodRes_CapRh".
	''' </summary>
	Public ReadOnly Property CodRes_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("CodRes_CapRh") Then
				e = Me._clause.JoinConditions("CodRes_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("CodRes_CapRh", _CapacitacaoRH.Parameters.CodRes_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "CodVinc_CapRh"

	''' <summary>
	''' Yields the "CodVinc_CapRh" condition. The first read registers it with the clause, and later
	''' reads return it.
	''' </summary>
	Public ReadOnly Property CodVinc_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("CodVinc_CapRh") Then
				e = Me._clause.JoinConditions("CodVinc_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("CodVinc_CapRh", _CapacitacaoRH.Parameters.CodVinc_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "CodMov_CapRh"

	''' <summary>
	''' Same pattern for "CodMov_CapRh"; nothing here validates the returned condition beyond the
	''' key lookup.
	''' </summary>
	Public ReadOnly Property CodMov_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("CodMov_CapRh") Then
				e = Me._clause.JoinConditions("CodMov_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("CodMov_CapRh", _CapacitacaoRH.Parameters.CodMov_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "CodCargo_CapRh"

	''' <summary>
	''' Get-or-create for "CodCargo_CapRh", with the default Equal operand applied only at creation.
	''' </summary>
	Public ReadOnly Property CodCargo_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("CodCargo_CapRh") Then
				e = Me._clause.JoinConditions("CodCargo_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("CodCargo_CapRh", _CapacitacaoRH.Parameters.CodCargo_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "NumFunc_CapRh"

	''' <summary>
	''' Same pattern for "NumFunc_CapRh". This key and "MatFunc_CapRh" below are separate entries.
	''' </summary>
	Public ReadOnly Property NumFunc_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NumFunc_CapRh") Then
				e = Me._clause.JoinConditions("NumFunc_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("NumFunc_CapRh", _CapacitacaoRH.Parameters.NumFunc_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "MatFunc_CapRh"

	''' <summary>
	''' Yields the "MatFunc_CapRh" condition, built from Parameters.MatFunc_CapRh on the first read.
	''' </summary>
	Public ReadOnly Property MatFunc_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("MatFunc_CapRh") Then
				e = Me._clause.JoinConditions("MatFunc_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("MatFunc_CapRh", _CapacitacaoRH.Parameters.MatFunc_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "PisPasep_CapRh"

	''' <summary>
	''' Same get-or-create pattern for "PisPasep_CapRh".
	''' </summary>
	Public ReadOnly Property PisPasep_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("PisPasep_CapRh") Then
				e = Me._clause.JoinConditions("PisPasep_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("PisPasep_CapRh", _CapacitacaoRH.Parameters.PisPasep_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "SerieCT_CapRh"

	''' <summary>
	''' Yields "SerieCT_CapRh". The upper-case "CT" in the literal must be kept as written to match
	''' the stored key.
	''' </summary>
	Public ReadOnly Property SerieCT_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("SerieCT_CapRh") Then
				e = Me._clause.JoinConditions("SerieCT_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("SerieCT_CapRh", _CapacitacaoRH.Parameters.SerieCT_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "NacaoCT_CapRh"

	''' <summary>
	''' Same pattern for "NacaoCT_CapRh"; the literal and the Parameters member carry identical
	''' spelling.
	''' </summary>
	Public ReadOnly Property NacaoCT_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NacaoCT_CapRh") Then
				e = Me._clause.JoinConditions("NacaoCT_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("NacaoCT_CapRh", _CapacitacaoRH.Parameters.NacaoCT_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "UfCt_CapRh"

	''' <summary>
	''' Yields "UfCt_CapRh". Unlike its neighbours, this key is spelled "Ct" in mixed case, and it
	''' must be used exactly so.
	''' </summary>
	Public ReadOnly Property UfCt_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("UfCt_CapRh") Then
				e = Me._clause.JoinConditions("UfCt_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("UfCt_CapRh", _CapacitacaoRH.Parameters.UfCt_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "ContSindical_CapRh"

	''' <summary>
	''' Get-or-create for "ContSindical_CapRh". This key is a prefix of "ContSindicalMes_CapRh" but
	''' is a separate whole-string key, so the two never collide.
	''' </summary>
	Public ReadOnly Property ContSindical_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("ContSindical_CapRh") Then
				e = Me._clause.JoinConditions("ContSindical_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("ContSindical_CapRh", _CapacitacaoRH.Parameters.ContSindical_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "ContSindicalMes_CapRh"

	''' <summary>
	''' Same pattern for "ContSindicalMes_CapRh", registered independently of the ContSindical entry
	''' above.
	''' </summary>
	Public ReadOnly Property ContSindicalMes_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("ContSindicalMes_CapRh") Then
				e = Me._clause.JoinConditions("ContSindicalMes_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("ContSindicalMes_CapRh", _CapacitacaoRH.Parameters.ContSindicalMes_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "ContInss_CapRh"

	''' <summary>
	''' Yields the "ContInss_CapRh" condition, created only when the clause lacks that key.
	''' </summary>
	Public ReadOnly Property ContInss_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("ContInss_CapRh") Then
				e = Me._clause.JoinConditions("ContInss_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("ContInss_CapRh", _CapacitacaoRH.Parameters.ContInss_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "OptFGTS_CapRh"

	''' <summary>
	''' Same pattern for "OptFGTS_CapRh", written with an upper-case "FGTS". The related date
	''' getters below use "Fgts", so match each literal exactly.
	''' </summary>
	Public ReadOnly Property OptFGTS_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("OptFGTS_CapRh") Then
				e = Me._clause.JoinConditions("OptFGTS_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("OptFGTS_CapRh", _CapacitacaoRH.Parameters.OptFGTS_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "DataOpcFgts_CapRh"

	''' <summary>
	''' Yields "DataOpcFgts_CapRh", built from Parameters.DataOpcFgts_CapRh.
	''' </summary>
	Public ReadOnly Property DataOpcFgts_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("DataOpcFgts_CapRh") Then
				e = Me._clause.JoinConditions("DataOpcFgts_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("DataOpcFgts_CapRh", _CapacitacaoRH.Parameters.DataOpcFgts_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "DataRetFgts_CapRh"

	''' <summary>
	''' Same get-or-create pattern for "DataRetFgts_CapRh".
	''' </summary>
	Public ReadOnly Property DataRetFgts_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("DataRetFgts_CapRh") Then
				e = Me._clause.JoinConditions("DataRetFgts_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("DataRetFgts_CapRh", _CapacitacaoRH.Parameters.DataRetFgts_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "TipoSal_CapRh"

	''' <summary>
	''' Yields the "TipoSal_CapRh" condition, with Equal as its starting operand.
	''' </summary>
	Public ReadOnly Property TipoSal_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("TipoSal_CapRh") Then
				e = Me._clause.JoinConditions("TipoSal_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("TipoSal_CapRh", _CapacitacaoRH.Parameters.TipoSal_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "HoraTrab_CapRh"

	''' <summary>
	''' Same pattern for "HoraTrab_CapRh". It is distinct from "HoraTrabSem_CapRh" further down,
	''' even though one name is a prefix of the other.
	''' </summary>
	Public ReadOnly Property HoraTrab_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("HoraTrab_CapRh") Then
				e = Me._clause.JoinConditions("HoraTrab_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("HoraTrab_CapRh", _CapacitacaoRH.Parameters.HoraTrab_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "DataRescisao_CapRh"

	''' <summary>
	''' Get-or-create for "DataRescisao_CapRh"; the condition is stored in the clause on the first
	''' read.
	''' </summary>
	Public ReadOnly Property DataRescisao_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("DataRescisao_CapRh") Then
				e = Me._clause.JoinConditions("DataRescisao_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("DataRescisao_CapRh", _CapacitacaoRH.Parameters.DataRescisao_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "AdicAdiant_CapRh"

	''' <summary>
	''' Same pattern for "AdicAdiant_CapRh", a key separate from both Adiant entries above.
	''' </summary>
	Public ReadOnly Property AdicAdiant_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("AdicAdiant_CapRh") Then
				e = Me._clause.JoinConditions("AdicAdiant_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("AdicAdiant_CapRh", _CapacitacaoRH.Parameters.AdicAdiant_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "FeriasVenc_CapRh"

	''' <summary>
	''' Yields "FeriasVenc_CapRh", registered once per clause.
	''' </summary>
	Public ReadOnly Property FeriasVenc_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("FeriasVenc_CapRh") Then
				e = Me._clause.JoinConditions("FeriasVenc_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("FeriasVenc_CapRh", _CapacitacaoRH.Parameters.FeriasVenc_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "DepIrrf_CapRh"

	''' <summary>
	''' Same get-or-create pattern for "DepIrrf_CapRh".
	''' </summary>
	Public ReadOnly Property DepIrrf_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("DepIrrf_CapRh") Then
				e = Me._clause.JoinConditions("DepIrrf_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("DepIrrf_CapRh", _CapacitacaoRH.Parameters.DepIrrf_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "DepSalFam_CapRh"

	''' <summary>
	''' Yields "DepSalFam_CapRh", built from its own Parameters member on a miss.
	''' </summary>
	Public ReadOnly Property DepSalFam_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("DepSalFam_CapRh") Then
				e = Me._clause.JoinConditions("DepSalFam_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("DepSalFam_CapRh", _CapacitacaoRH.Parameters.DepSalFam_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "HoraTrabSem_CapRh"

	''' <summary>
	''' Same pattern for "HoraTrabSem_CapRh", kept apart from "HoraTrab_CapRh" by the full key
	''' string.
	''' </summary>
	Public ReadOnly Property HoraTrabSem_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("HoraTrabSem_CapRh") Then
				e = Me._clause.JoinConditions("HoraTrabSem_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("HoraTrabSem_CapRh", _CapacitacaoRH.Parameters.HoraTrabSem_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "BaseInss_Caprh"

	''' <summary>
	''' This name ends in "_Caprh" with a lower-case "r". The key literal, the indexer and the
	''' Parameters member all share that spelling, so callers must use it too.
	''' </summary>
	Public ReadOnly Property BaseInss_Caprh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("BaseInss_Caprh") Then
				e = Me._clause.JoinConditions("BaseInss_Caprh")
			Else
				' Parameters.BaseInss_Caprh keeps the same lower-case "rh" as the key, which keeps
				' the condition's name and parameter aligned.
				e = New Talledex.UAU.DAL.JoinCondition("BaseInss_Caprh", _CapacitacaoRH.Parameters.BaseInss_Caprh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "RecInss_CapRh"

	''' <summary>
	''' Same get-or-create pattern for "RecInss_CapRh", back to the "_CapRh" casing.
	''' </summary>
	Public ReadOnly Property RecInss_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("RecInss_CapRh") Then
				e = Me._clause.JoinConditions("RecInss_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("RecInss_CapRh", _CapacitacaoRH.Parameters.RecInss_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "BaseIrrf_CapRh"

	''' <summary>
	''' Yields "BaseIrrf_CapRh". Note the "_CapRh" casing here, unlike BaseInss above.
	''' </summary>
	Public ReadOnly Property BaseIrrf_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("BaseIrrf_CapRh") Then
				e = Me._clause.JoinConditions("BaseIrrf_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("BaseIrrf_CapRh", _CapacitacaoRH.Parameters.BaseIrrf_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "RecIrrf_CapRh"

	''' <summary>
	''' Same pattern for "RecIrrf_CapRh".
	''' </summary>
	Public ReadOnly Property RecIrrf_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("RecIrrf_CapRh") Then
				e = Me._clause.JoinConditions("RecIrrf_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("RecIrrf_CapRh", _CapacitacaoRH.Parameters.RecIrrf_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "VerbaFixa_CapRh"

	''' <summary>
	''' Yields "VerbaFixa_CapRh", registered with the clause on the first read.
	''' </summary>
	Public ReadOnly Property VerbaFixa_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("VerbaFixa_CapRh") Then
				e = Me._clause.JoinConditions("VerbaFixa_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("VerbaFixa_CapRh", _CapacitacaoRH.Parameters.VerbaFixa_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "Dependente_CapRh"

	''' <summary>
	''' Same get-or-create pattern for "Dependente_CapRh".
	''' </summary>
	Public ReadOnly Property Dependente_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Dependente_CapRh") Then
				e = Me._clause.JoinConditions("Dependente_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("Dependente_CapRh", _CapacitacaoRH.Parameters.Dependente_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "ArredAnt_CapRh"

	''' <summary>
	''' Yields "ArredAnt_CapRh", built with the shared default arguments.
	''' </summary>
	Public ReadOnly Property ArredAnt_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("ArredAnt_CapRh") Then
				e = Me._clause.JoinConditions("ArredAnt_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("ArredAnt_CapRh", _CapacitacaoRH.Parameters.ArredAnt_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "NumCartao_CapRh"

	''' <summary>
	''' Same pattern for "NumCartao_CapRh"; a repeated read returns the stored instance.
	''' </summary>
	Public ReadOnly Property NumCartao_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NumCartao_CapRh") Then
				e = Me._clause.JoinConditions("NumCartao_CapRh")
			Else
				e = New Talledex.UAU.DAL.JoinCondition("NumCartao_CapRh", _CapacitacaoRH.Parameters.NumCartao_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	

#Region "PorcAlim_CapRh"

	''' <summary>
	''' Last getter, for "PorcAlim_CapRh". Any getter added after it needs the same three-way name
	''' match and the AddJoinCondition call to be found again on later reads.
	''' </summary>
	Public ReadOnly Property PorcAlim_CapRh() As Talledex.UAU.DAL.JoinCondition
		Get
			Dim e As Talledex.UAU.DAL.JoinCondition
			If Me._clause.JoinConditions.ContainsKey("PorcAlim_CapRh") Then
				e = Me._clause.JoinConditions("PorcAlim_CapRh")
			Else
				' Built from Parameters.PorcAlim_CapRh only when the clause's JoinConditions has
				' no "PorcAlim_CapRh" key.
				e = New Talledex.UAU.DAL.JoinCondition("PorcAlim_CapRh", _CapacitacaoRH.Parameters.PorcAlim_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
				Me._clause.AddJoinCondition(e)
			End If
			Return e
		End Get
	End Property

#End Region	


		End Class

#End Region

    End Class

#End Region

#End Region

End Class
