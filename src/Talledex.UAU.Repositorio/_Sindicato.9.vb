' Builds equality join conditions for Sindicato columns on demand and exposes them by join alias.
' Each accessor in TearOffJoinParameter looks up its column name in the clause's JoinConditions
' dictionary. If the name is found, it returns the stored condition; otherwise it builds a new one
' from the matching Parameters entry with the Equal operand and registers it through
' AddJoinCondition. Reading an accessor can therefore add a condition, so the clause ends up
' holding only the columns a caller has touched. JoinsProxy is the way in by alias: its default
' Item wraps the base list's entry in a new JoinClause, or yields Nothing when the alias is
' absent.
Partial Public MustInherit Class _Sindicato
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Nested type: JoinClause"
	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Get-or-create accessor: the first read builds and registers the PorcFatorDSR_Sind
			''' condition, and later reads return the registered object, provided AddJoinCondition
			''' stores it under the same name. Settings a caller makes on the returned condition
			''' therefore stay with the clause rather than with a throwaway copy.
			''' </summary>
			Public ReadOnly Property PorcFatorDSR_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					' The key string here must stay identical to the first constructor argument
					' below, because the lookup only finds a condition under that name. If the two
					' spellings drift apart, every read would miss and register one more
					' condition.
					If Me._clause.JoinConditions.ContainsKey("PorcFatorDSR_Sind") Then
						' Assigning to the property name sets Visual Basic's implicit return
						' variable for this Get, and the explicit Return at the end hands the
						' value back; both branches fill the same variable.
						PorcFatorDSR_Sind = Me._clause.JoinConditions("PorcFatorDSR_Sind")
					Else
						' The arguments are the column name, its entry from Parameters, an empty
						' string, the Equal operand, False, Nothing and the string "Sindicato".
						' The accessors that follow differ from this one only in the name and the
						' Parameters entry.
						PorcFatorDSR_Sind = New Talledex.UAU.DAL.JoinCondition("PorcFatorDSR_Sind", Parameters.PorcFatorDSR_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						' Registering the new condition here is why a plain property read changes
						' the clause. Code that only wants to inspect a condition should know that
						' touching the property is enough to add it.
						Me._clause.AddJoinCondition(PorcFatorDSR_Sind)
					End If
					Return PorcFatorDSR_Sind
				End Get
			End Property

			''' <summary>
			''' Same get-or-create steps as PorcFatorDSR_Sind, keyed by "DataDissidio_Sind" and
			''' built from Parameters.DataDissidio_Sind.
			''' </summary>
			Public ReadOnly Property DataDissidio_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataDissidio_Sind") Then
						DataDissidio_Sind = Me._clause.JoinConditions("DataDissidio_Sind")
					Else
						DataDissidio_Sind = New Talledex.UAU.DAL.JoinCondition("DataDissidio_Sind", Parameters.DataDissidio_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						' Example: on a clause with no conditions, the first read of
						' DataDissidio_Sind misses in JoinConditions, reaches this call and leaves
						' one condition in the clause. A second read takes the ContainsKey branch
						' and adds nothing more.
						Me._clause.AddJoinCondition(DataDissidio_Sind)
					End If
					Return DataDissidio_Sind
				End Get
			End Property

			''' <summary>
			''' Tarefa_Sind and TarefaBaseHoraExtra_Sind use different keys and different Parameters
			''' entries, so each gets its own condition even though their names share a prefix.
			''' </summary>
			Public ReadOnly Property Tarefa_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Tarefa_Sind") Then
						Tarefa_Sind = Me._clause.JoinConditions("Tarefa_Sind")
					Else
						Tarefa_Sind = New Talledex.UAU.DAL.JoinCondition("Tarefa_Sind", Parameters.Tarefa_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(Tarefa_Sind)
					End If
					Return Tarefa_Sind
				End Get
			End Property

			''' <summary>
			''' AssidHoraExt_Sind, PericulHoraExt_Sind and InsalubHoraExt_Sind each keep their own
			''' key, so reading all three leaves three separate conditions in the clause.
			''' </summary>
			Public ReadOnly Property AssidHoraExt_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("AssidHoraExt_Sind") Then
						AssidHoraExt_Sind = Me._clause.JoinConditions("AssidHoraExt_Sind")
					Else
						AssidHoraExt_Sind = New Talledex.UAU.DAL.JoinCondition("AssidHoraExt_Sind", Parameters.AssidHoraExt_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(AssidHoraExt_Sind)
					End If
					Return AssidHoraExt_Sind
				End Get
			End Property

			Public ReadOnly Property PericulHoraExt_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("PericulHoraExt_Sind") Then
						PericulHoraExt_Sind = Me._clause.JoinConditions("PericulHoraExt_Sind")
					Else
						PericulHoraExt_Sind = New Talledex.UAU.DAL.JoinCondition("PericulHoraExt_Sind", Parameters.PericulHoraExt_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(PericulHoraExt_Sind)
					End If
					Return PericulHoraExt_Sind
				End Get
			End Property

			Public ReadOnly Property InsalubHoraExt_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("InsalubHoraExt_Sind") Then
						InsalubHoraExt_Sind = Me._clause.JoinConditions("InsalubHoraExt_Sind")
					Else
						InsalubHoraExt_Sind = New Talledex.UAU.DAL.JoinCondition("InsalubHoraExt_Sind", Parameters.InsalubHoraExt_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(InsalubHoraExt_Sind)
					End If
					Return InsalubHoraExt_Sind
				End Get
			End Property

			''' <summary>
			''' Keyed by "PorcReducaoValeTrans_Sind"; like the others, it is built with the Equal
			''' operand, so the join matches this column only on equal values.
			''' </summary>
			Public ReadOnly Property PorcReducaoValeTrans_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("PorcReducaoValeTrans_Sind") Then
						PorcReducaoValeTrans_Sind = Me._clause.JoinConditions("PorcReducaoValeTrans_Sind")
					Else
						PorcReducaoValeTrans_Sind = New Talledex.UAU.DAL.JoinCondition("PorcReducaoValeTrans_Sind", Parameters.PorcReducaoValeTrans_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(PorcReducaoValeTrans_Sind)
					End If
					Return PorcReducaoValeTrans_Sind
				End Get
			End Property

			''' <summary>
			''' The condition is built with the Equal operand; nothing in this accessor changes the
			''' operand after creation.
			''' </summary>
			Public ReadOnly Property TempoCompletado_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TempoCompletado_Sind") Then
						TempoCompletado_Sind = Me._clause.JoinConditions("TempoCompletado_Sind")
					Else
						TempoCompletado_Sind = New Talledex.UAU.DAL.JoinCondition("TempoCompletado_Sind", Parameters.TempoCompletado_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(TempoCompletado_Sind)
					End If
					Return TempoCompletado_Sind
				End Get
			End Property

			''' <summary>
			''' QtdeAnoAvisoPrevio_Sind and QtdeMesesAvisoPrevio_Sind are independent entries, and
			''' asking for one never creates or returns the other.
			''' </summary>
			Public ReadOnly Property QtdeAnoAvisoPrevio_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("QtdeAnoAvisoPrevio_Sind") Then
						QtdeAnoAvisoPrevio_Sind = Me._clause.JoinConditions("QtdeAnoAvisoPrevio_Sind")
					Else
						QtdeAnoAvisoPrevio_Sind = New Talledex.UAU.DAL.JoinCondition("QtdeAnoAvisoPrevio_Sind", Parameters.QtdeAnoAvisoPrevio_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(QtdeAnoAvisoPrevio_Sind)
					End If
					Return QtdeAnoAvisoPrevio_Sind
				End Get
			End Property

			''' <summary>
			''' QtdeHorasDia_Sind and QtdeHorasMensal_Sind follow the same pattern. Only the name
			''' string and the Parameters member distinguish them, so a copy-paste edit must change
			''' both together.
			''' </summary>
			Public ReadOnly Property QtdeHorasDia_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("QtdeHorasDia_Sind") Then
						QtdeHorasDia_Sind = Me._clause.JoinConditions("QtdeHorasDia_Sind")
					Else
						QtdeHorasDia_Sind = New Talledex.UAU.DAL.JoinCondition("QtdeHorasDia_Sind", Parameters.QtdeHorasDia_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(QtdeHorasDia_Sind)
					End If
					Return QtdeHorasDia_Sind
				End Get
			End Property

			Public ReadOnly Property QtdeHorasMensal_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("QtdeHorasMensal_Sind") Then
						QtdeHorasMensal_Sind = Me._clause.JoinConditions("QtdeHorasMensal_Sind")
					Else
						QtdeHorasMensal_Sind = New Talledex.UAU.DAL.JoinCondition("QtdeHorasMensal_Sind", Parameters.QtdeHorasMensal_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(QtdeHorasMensal_Sind)
					End If
					Return QtdeHorasMensal_Sind
				End Get
			End Property

			''' <summary>
			''' UsrAlt_Sind and DataAlt_Sind below are built the same way as the other columns.
			''' </summary>
			Public ReadOnly Property UsrAlt_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_Sind") Then
						UsrAlt_Sind = Me._clause.JoinConditions("UsrAlt_Sind")
					Else
						UsrAlt_Sind = New Talledex.UAU.DAL.JoinCondition("UsrAlt_Sind", Parameters.UsrAlt_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(UsrAlt_Sind)
					End If
					Return UsrAlt_Sind
				End Get
			End Property

			Public ReadOnly Property DataAlt_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataAlt_Sind") Then
						DataAlt_Sind = Me._clause.JoinConditions("DataAlt_Sind")
					Else
						DataAlt_Sind = New Talledex.UAU.DAL.JoinCondition("DataAlt_Sind", Parameters.DataAlt_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(DataAlt_Sind)
					End If
					Return DataAlt_Sind
				End Get
			End Property

			''' <summary>
			''' The four AvisoPrevio accessors that start here (Novo, Dia, Indeniz, CompoeInd) each
			''' register under their own full name, so the shared prefix plays no part in the
			''' lookup.
			''' </summary>
			Public ReadOnly Property AvisoPrevioNovo_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("AvisoPrevioNovo_Sind") Then
						AvisoPrevioNovo_Sind = Me._clause.JoinConditions("AvisoPrevioNovo_Sind")
					Else
						AvisoPrevioNovo_Sind = New Talledex.UAU.DAL.JoinCondition("AvisoPrevioNovo_Sind", Parameters.AvisoPrevioNovo_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(AvisoPrevioNovo_Sind)
					End If
					Return AvisoPrevioNovo_Sind
				End Get
			End Property

			Public ReadOnly Property AvisoPrevioDia_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("AvisoPrevioDia_Sind") Then
						AvisoPrevioDia_Sind = Me._clause.JoinConditions("AvisoPrevioDia_Sind")
					Else
						AvisoPrevioDia_Sind = New Talledex.UAU.DAL.JoinCondition("AvisoPrevioDia_Sind", Parameters.AvisoPrevioDia_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(AvisoPrevioDia_Sind)
					End If
					Return AvisoPrevioDia_Sind
				End Get
			End Property

			Public ReadOnly Property AvisoPrevioIndeniz_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("AvisoPrevioIndeniz_Sind") Then
						AvisoPrevioIndeniz_Sind = Me._clause.JoinConditions("AvisoPrevioIndeniz_Sind")
					Else
						AvisoPrevioIndeniz_Sind = New Talledex.UAU.DAL.JoinCondition("AvisoPrevioIndeniz_Sind", Parameters.AvisoPrevioIndeniz_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(AvisoPrevioIndeniz_Sind)
					End If
					Return AvisoPrevioIndeniz_Sind
				End Get
			End Property

			Public ReadOnly Property AvisoPrevioCompoeInd_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("AvisoPrevioCompoeInd_Sind") Then
						AvisoPrevioCompoeInd_Sind = Me._clause.JoinConditions("AvisoPrevioCompoeInd_Sind")
					Else
						AvisoPrevioCompoeInd_Sind = New Talledex.UAU.DAL.JoinCondition("AvisoPrevioCompoeInd_Sind", Parameters.AvisoPrevioCompoeInd_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(AvisoPrevioCompoeInd_Sind)
					End If
					Return AvisoPrevioCompoeInd_Sind
				End Get
			End Property

			''' <summary>
			''' Keyed by "FeriasConvencao_Sind" and built from Parameters.FeriasConvencao_Sind; the
			''' first read registers it and later reads return the stored entry.
			''' </summary>
			Public ReadOnly Property FeriasConvencao_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("FeriasConvencao_Sind") Then
						FeriasConvencao_Sind = Me._clause.JoinConditions("FeriasConvencao_Sind")
					Else
						FeriasConvencao_Sind = New Talledex.UAU.DAL.JoinCondition("FeriasConvencao_Sind", Parameters.FeriasConvencao_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(FeriasConvencao_Sind)
					End If
					Return FeriasConvencao_Sind
				End Get
			End Property

			Public ReadOnly Property FolhaLicenca_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("FolhaLicenca_Sind") Then
						FolhaLicenca_Sind = Me._clause.JoinConditions("FolhaLicenca_Sind")
					Else
						FolhaLicenca_Sind = New Talledex.UAU.DAL.JoinCondition("FolhaLicenca_Sind", Parameters.FolhaLicenca_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(FolhaLicenca_Sind)
					End If
					Return FolhaLicenca_Sind
				End Get
			End Property

			''' <summary>
			''' Keyed by "ParametroQtde_Sind". The Parameters reference is resolved only in the Else
			''' branch, so it is read only when the condition has to be created.
			''' </summary>
			Public ReadOnly Property ParametroQtde_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ParametroQtde_Sind") Then
						ParametroQtde_Sind = Me._clause.JoinConditions("ParametroQtde_Sind")
					Else
						ParametroQtde_Sind = New Talledex.UAU.DAL.JoinCondition("ParametroQtde_Sind", Parameters.ParametroQtde_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(ParametroQtde_Sind)
					End If
					Return ParametroQtde_Sind
				End Get
			End Property

			Public ReadOnly Property TrctPortaria_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TrctPortaria_Sind") Then
						TrctPortaria_Sind = Me._clause.JoinConditions("TrctPortaria_Sind")
					Else
						TrctPortaria_Sind = New Talledex.UAU.DAL.JoinCondition("TrctPortaria_Sind", Parameters.TrctPortaria_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(TrctPortaria_Sind)
					End If
					Return TrctPortaria_Sind
				End Get
			End Property

			''' <summary>
			''' Keyed by "MediaHoraExtraQtde_Sind"; MediasAvisoPrevioSeparado_Sind below is a
			''' separate key with its own Parameters entry.
			''' </summary>
			Public ReadOnly Property MediaHoraExtraQtde_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("MediaHoraExtraQtde_Sind") Then
						MediaHoraExtraQtde_Sind = Me._clause.JoinConditions("MediaHoraExtraQtde_Sind")
					Else
						MediaHoraExtraQtde_Sind = New Talledex.UAU.DAL.JoinCondition("MediaHoraExtraQtde_Sind", Parameters.MediaHoraExtraQtde_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(MediaHoraExtraQtde_Sind)
					End If
					Return MediaHoraExtraQtde_Sind
				End Get
			End Property

			Public ReadOnly Property MediasAvisoPrevioSeparado_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("MediasAvisoPrevioSeparado_Sind") Then
						MediasAvisoPrevioSeparado_Sind = Me._clause.JoinConditions("MediasAvisoPrevioSeparado_Sind")
					Else
						MediasAvisoPrevioSeparado_Sind = New Talledex.UAU.DAL.JoinCondition("MediasAvisoPrevioSeparado_Sind", Parameters.MediasAvisoPrevioSeparado_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(MediasAvisoPrevioSeparado_Sind)
					End If
					Return MediasAvisoPrevioSeparado_Sind
				End Get
			End Property

			Public ReadOnly Property QtdeMesesAvisoPrevio_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("QtdeMesesAvisoPrevio_Sind") Then
						QtdeMesesAvisoPrevio_Sind = Me._clause.JoinConditions("QtdeMesesAvisoPrevio_Sind")
					Else
						QtdeMesesAvisoPrevio_Sind = New Talledex.UAU.DAL.JoinCondition("QtdeMesesAvisoPrevio_Sind", Parameters.QtdeMesesAvisoPrevio_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(QtdeMesesAvisoPrevio_Sind)
					End If
					Return QtdeMesesAvisoPrevio_Sind
				End Get
			End Property

			''' <summary>
			''' Keyed by "TarefaBaseHoraExtra_Sind"; see the note on Tarefa_Sind about keeping the
			''' two keys distinct.
			''' </summary>
			Public ReadOnly Property TarefaBaseHoraExtra_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TarefaBaseHoraExtra_Sind") Then
						TarefaBaseHoraExtra_Sind = Me._clause.JoinConditions("TarefaBaseHoraExtra_Sind")
					Else
						TarefaBaseHoraExtra_Sind = New Talledex.UAU.DAL.JoinCondition("TarefaBaseHoraExtra_Sind", Parameters.TarefaBaseHoraExtra_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(TarefaBaseHoraExtra_Sind)
					End If
					Return TarefaBaseHoraExtra_Sind
				End Get
			End Property

			''' <summary>
			''' Keyed by "AvisoIndenizIntegralAcordo_Sind"; it is independent of the
			''' AvisoPrevioIndeniz_Sind entry despite the similar wording.
			''' </summary>
			Public ReadOnly Property AvisoIndenizIntegralAcordo_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("AvisoIndenizIntegralAcordo_Sind") Then
						AvisoIndenizIntegralAcordo_Sind = Me._clause.JoinConditions("AvisoIndenizIntegralAcordo_Sind")
					Else
						AvisoIndenizIntegralAcordo_Sind = New Talledex.UAU.DAL.JoinCondition("AvisoIndenizIntegralAcordo_Sind", Parameters.AvisoIndenizIntegralAcordo_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(AvisoIndenizIntegralAcordo_Sind)
					End If
					Return AvisoIndenizIntegralAcordo_Sind
				End Get
			End Property

			''' <summary>
			''' Last accessor of the set, keyed by "RemuneracaoUmTercoFer_Sind"; a new column
			''' accessor would copy this get-or-create shape with its own name and Parameters entry.
			''' </summary>
			Public ReadOnly Property RemuneracaoUmTercoFer_Sind() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("RemuneracaoUmTercoFer_Sind") Then
						RemuneracaoUmTercoFer_Sind = Me._clause.JoinConditions("RemuneracaoUmTercoFer_Sind")
					Else
						RemuneracaoUmTercoFer_Sind = New Talledex.UAU.DAL.JoinCondition("RemuneracaoUmTercoFer_Sind", Parameters.RemuneracaoUmTercoFer_Sind, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
						Me._clause.AddJoinCondition(RemuneracaoUmTercoFer_Sind)
					End If
					' The value returned is either the entry already in the clause or the one just
					' registered, never an unregistered condition.
					Return RemuneracaoUmTercoFer_Sind
				End Get
			End Property

		End Class

	End Class

#End Region

#Region "Nested type: JoinsProxy"
	''' <summary>
	''' ComVisible(False) hides this proxy from COM clients even if the assembly as a whole is
	''' exposed to COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

#Region "Properties"

		''' <summary>
		''' Overloads with the same String parameter hides the base list's Item for callers that
		''' hold a JoinsProxy, so indexing by alias yields a JoinClause rather than the base entry
		''' type.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Checking Contains first means an unknown alias yields Nothing instead of
				' whatever the base indexer does on a miss. Callers must test for Nothing before
				' reaching for join conditions.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every index, so two reads of the same
					' alias return different wrapper objects, and comparing them by reference
					' gives False.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An absent alias, including one passed as Nothing if Contains reports False
					' for it, returns Nothing rather than an empty clause.
					Return Nothing
				End If
			End Get
		End Property

#End Region

	End Class

#End Region

End Class
