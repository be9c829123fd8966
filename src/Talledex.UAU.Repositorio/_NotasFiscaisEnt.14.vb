' Extends the NotasFiscaisEnt entity's join support with per-column join conditions and an
' alias-indexed join list. The nested TearOffJoinParameter has one read-only property per column.
' Each property returns a JoinCondition held in the shared _clause's JoinConditions collection. On
' the first read the property creates that condition with an Equal operand and the matching
' Parameters entry, then registers it through AddJoinCondition, so later reads get the same object
' back. Reading a property therefore changes _clause, and conditions are added in the order
' properties are first read. JoinsProxy wraps the base join list so that indexing by a joined
' alias gives a JoinClause around the stored entry, or Nothing when the alias is absent.
Partial Public MustInherit Class _NotasFiscaisEnt
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Every property in this class follows this getter's pattern, so changes to it usually
			''' need repeating in all of them. The getter is not a pure read: the first access adds
			''' a condition to _clause even if the caller never uses the returned object.
			''' </summary>
			Public ReadOnly Property NumNfle_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					' Both branches assign e, so the Return below always hands back either the
					' stored condition or the newly built one.
					Dim e As Talledex.UAU.DAL.JoinCondition
					' The key "NumNfle_nfe" appears three times in this getter. The literal here,
					' the one on the indexer below and the name given to the constructor must stay
					' identical, because the cache hit depends on finding the condition under the
					' name it was created with.
					If _clause.JoinConditions.ContainsKey("NumNfle_nfe") Then
						' Cache hit: the stored object itself is returned, so anything a caller
						' set on it after an earlier read is still there. For example, the first
						' read goes through the Else branch, and the second read comes here and
						' gets that same instance.
						e = _clause.JoinConditions("NumNfle_nfe")
					Else
						' Cache miss: the condition is built from the column name, the matching
						' Parameters member, the Equal operand and the entity name
						' "NotasFiscaisEnt". The empty string, False and Nothing arguments are
						' passed positionally and are the same in every property of this class.
						e = New Talledex.UAU.DAL.JoinCondition("NumNfle_nfe", Parameters.NumNfle_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						' The condition is registered through AddJoinCondition rather than written
						' into JoinConditions directly. The ContainsKey test on the next read only
						' succeeds if the clause files the condition under "NumNfle_nfe", so this
						' call is what makes later reads reuse it.
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CodFisc_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("CodFisc_nfe") Then
						e = _clause.JoinConditions("CodFisc_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("CodFisc_nfe", Parameters.CodFisc_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property NumCsf_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCsf_nfe") Then
						e = _clause.JoinConditions("NumCsf_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("NumCsf_nfe", Parameters.NumCsf_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property NumApd_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumApd_nfe") Then
						e = _clause.JoinConditions("NumApd_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("NumApd_nfe", Parameters.NumApd_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Adding a column means copying one of these blocks and updating all three occurrences
			''' of the name together with the Parameters member. If only the key literal is missed,
			''' every read misses the lookup and calls AddJoinCondition again.
			''' </summary>
			Public ReadOnly Property EnviarSPEDReinf_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("EnviarSPEDReinf_nfe") Then
						e = _clause.JoinConditions("EnviarSPEDReinf_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("EnviarSPEDReinf_nfe", Parameters.EnviarSPEDReinf_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CodigoTtsr_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("CodigoTtsr_nfe") Then
						e = _clause.JoinConditions("CodigoTtsr_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("CodigoTtsr_nfe", Parameters.CodigoTtsr_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property Obra_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_nfe") Then
						e = _clause.JoinConditions("Obra_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("Obra_nfe", Parameters.Obra_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property TipoContribuinteICMS_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoContribuinteICMS_nfe") Then
						e = _clause.JoinConditions("TipoContribuinteICMS_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("TipoContribuinteICMS_nfe", Parameters.TipoContribuinteICMS_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' AddJoinCondition runs in the order callers first read these properties, not in their
			''' declaration order. Code that depends on condition order must read the properties in
			''' the order it needs.
			''' </summary>
			Public ReadOnly Property CodTributacaoMunicipio_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("CodTributacaoMunicipio_nfe") Then
						e = _clause.JoinConditions("CodTributacaoMunicipio_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("CodTributacaoMunicipio_nfe", Parameters.CodTributacaoMunicipio_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CEIObra_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("CEIObra_nfe") Then
						e = _clause.JoinConditions("CEIObra_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("CEIObra_nfe", Parameters.CEIObra_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property Origem_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Origem_nfe") Then
						e = _clause.JoinConditions("Origem_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("Origem_nfe", Parameters.Origem_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property RatearImpostosRetidos_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("RatearImpostosRetidos_nfe") Then
						e = _clause.JoinConditions("RatearImpostosRetidos_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("RatearImpostosRetidos_nfe", Parameters.RatearImpostosRetidos_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CodigoTnrr_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("CodigoTnrr_nfe") Then
						e = _clause.JoinConditions("CodigoTnrr_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("CodigoTnrr_nfe", Parameters.CodigoTnrr_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property PgtoPremiacaoREINF_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("PgtoPremiacaoREINF_nfe") Then
						e = _clause.JoinConditions("PgtoPremiacaoREINF_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("PgtoPremiacaoREINF_nfe", Parameters.PgtoPremiacaoREINF_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property DataSorteioREINF_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("DataSorteioREINF_nfe") Then
						e = _clause.JoinConditions("DataSorteioREINF_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("DataSorteioREINF_nfe", Parameters.DataSorteioREINF_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Equal is only the operand passed at construction. Apart from the name and Parameters
			''' member, the constructor call is the same whatever type the column holds, so any
			''' other comparison has to come from the caller's handling of the returned condition.
			''' </summary>
			Public ReadOnly Property ValorPremioREINF_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorPremioREINF_nfe") Then
						e = _clause.JoinConditions("ValorPremioREINF_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("ValorPremioREINF_nfe", Parameters.ValorPremioREINF_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CodigoNbs_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("CodigoNbs_nfe") Then
						e = _clause.JoinConditions("CodigoNbs_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("CodigoNbs_nfe", Parameters.CodigoNbs_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property FinalidadeNFe_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("FinalidadeNFe_nfe") Then
						e = _clause.JoinConditions("FinalidadeNFe_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("FinalidadeNFe_nfe", Parameters.FinalidadeNFe_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property TipoDebito_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoDebito_nfe") Then
						e = _clause.JoinConditions("TipoDebito_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("TipoDebito_nfe", Parameters.TipoDebito_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property TipoCredito_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoCredito_nfe") Then
						e = _clause.JoinConditions("TipoCredito_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("TipoCredito_nfe", Parameters.TipoCredito_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The remaining properties repeat the lazy create-and-register pattern unchanged, each
			''' keyed by its own column name.
			''' </summary>
			Public ReadOnly Property STCBS_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("STCBS_nfe") Then
						e = _clause.JoinConditions("STCBS_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("STCBS_nfe", Parameters.STCBS_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property NumSTCBS_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumSTCBS_nfe") Then
						e = _clause.JoinConditions("NumSTCBS_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("NumSTCBS_nfe", Parameters.NumSTCBS_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ClassTribCBS_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("ClassTribCBS_nfe") Then
						e = _clause.JoinConditions("ClassTribCBS_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("ClassTribCBS_nfe", Parameters.ClassTribCBS_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' As in every property here, a read after the first returns the condition stored in
			''' _clause, so values set on it persist for the life of that clause.
			''' </summary>
			Public ReadOnly Property NumCTCBS_nfe() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim e As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCTCBS_nfe") Then
						e = _clause.JoinConditions("NumCTCBS_nfe")
					Else
						e = New Talledex.UAU.DAL.JoinCondition("NumCTCBS_nfe", Parameters.NumCTCBS_nfe, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEnt")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' ComVisible(False) keeps JoinsProxy out of the COM-exposed types even when the assembly as a
	''' whole is COM-visible.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Shadows only hides the base indexer when the object is reached through a
		''' JoinsProxy-typed reference. Through a ListJoinsParameter-typed reference the base Item
		''' runs and returns the raw entry instead of a JoinClause.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is tested first, so an unknown alias gives Nothing and MyBase.Item is
				' never asked for a key it lacks. Callers must check the result for Nothing before
				' using it.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is created on every call. Two reads of the same alias
					' therefore give different wrapper objects, and reference comparison between
					' them is always False even though both wrap MyBase.Item(JoinedAlias).
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

End Class
