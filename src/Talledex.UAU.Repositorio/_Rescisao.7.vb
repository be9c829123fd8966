' Supplies the data-access operations of the _Rescisao entity, built on SqlClientEntity, for
' records identified by NumCapRH_Res and Num_Res and passed around in RescisaoInfo objects. Each
' public operation runs a validation step first (ValidaDados for writes, ValidaDELETE for deletes)
' and touches the base class or the loaded rows only after it passes. AddNew works on the rows the
' entity already holds: it reuses the row the key lookup lands on or appends a new one, then
' copies the object's columns into it. Null source values are carried over as column nulls for the
' columns checked that way. Insert and Alter hand the object straight to the base class. The
' Delete pair removes the record through the base class, then drops the matching loaded row inside
' a save/restore of position and filter.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
	Inherits SqlClientEntity

	#Region "Atributos"
#If False Then
		''' <summary>
		''' The #If condition is False, so none of these declarations is compiled. The block only
		''' lists the entity's columns and their types, in the same order AddNew copies them, which
		''' makes it a quick reference when adding or reordering a column.
		''' </summary>
		Public Overridable Property NumCapRH_Res As Integer
		''' <summary>
		''' Num_Res is paired with NumCapRH_Res wherever this class locates a record, both in
		''' AddNew's lookup and in the two Delete overloads. As a Byte it only holds 0 to 255.
		''' </summary>
		Public Overridable Property Num_Res As Byte
		Public Overridable Property DataRescisao_Res As Date
		Public Overridable Property DataAviso_Res As Date
		Public Overridable Property QtdeFerias_Res As Byte
		Public Overridable Property ValorTetoINSS_Res As Double
		Public Overridable Property IndenizacaoAviso_Res As Boolean
		Public Overridable Property Aviso_Res As Boolean
		Public Overridable Property AvisoIndenizado_Res As Boolean
		Public Overridable Property QtdeDiasAviso_Res As Byte
		Public Overridable Property IndMesConvencao_Res As Boolean
		Public Overridable Property FimContratoExperiencia_Res As Boolean
		Public Overridable Property ValorAdiantamento_Res As Double
		Public Overridable Property ValorFGTSAnt_Res As Double
		Public Overridable Property ValorFGTSMulta_Res As Double
		Public Overridable Property QtdeHoraTrab_Res As Double
		Public Overridable Property ValorSalario_Res As Double
		Public Overridable Property ValorMedias_Res As Double
		Public Overridable Property Semana_Res As Byte
		Public Overridable Property DataMedia_Res As Date
		Public Overridable Property CalculaDSR_Res As Boolean
		Public Overridable Property NumMesesMedia_Res As Byte
		Public Overridable Property QtdeDiasDSR_Res As Double
		Public Overridable Property DescValeTrans_Res As Boolean
		Public Overridable Property ValorFixo_Res As Double
		Public Overridable Property PagaDecTerceiro_Res As Boolean
		Public Overridable Property CodSaqueFGTS_Res As String
		Public Overridable Property QtdeDiasFerColetivas_Res As Byte
		Public Overridable Property HorasExtras_Res As Boolean
		Public Overridable Property ValorMediasFerias_Res As Double
		Public Overridable Property MesAntFechado_Res As Boolean
		Public Overridable Property PagaMedia_Res As Boolean
		Public Overridable Property TodosMeses_Res As Boolean
		Public Overridable Property ValeTransSalBase_Res As Boolean
		Public Overridable Property QtdeDiasTrab_Res As Double
		Public Overridable Property ValorProvento_Res As Double
		Public Overridable Property ValorDesconto_Res As Double
		Public Overridable Property ValorLiquido_Res As Double
		Public Overridable Property ValorFGTS_Res As Double
		Public Overridable Property ValorTribINSS_Res As Double
		Public Overridable Property ValorTribFGTS_Res As Double
		Public Overridable Property ValorTribIRRF_Res As Double
		Public Overridable Property QtdeFaltas_Res As Double
		Public Overridable Property PorcAliqIRRF_Res As Double
		Public Overridable Property QtdeHoraExt_Res As Double
		Public Overridable Property QtdeMesDecTerc_Res As Byte
		Public Overridable Property QtdeMesesFerias_Res As Byte
		Public Overridable Property ValorBaseFerias_Res As Double
		Public Overridable Property ValorBaseDecTerc_Res As Double
		Public Overridable Property ValorFGTSDecTerc_Res As Double
		Public Overridable Property Complementar_Res As Boolean
		Public Overridable Property NumProc_Res As Integer
		Public Overridable Property ValorIndenizacaoAviso_Res As Double
		Public Overridable Property TipoRes_Res As String
		Public Overridable Property UsrCad_Res As String
		Public Overridable Property DataCad_Res As Date
		Public Overridable Property PorcAliqInss_Res As Double
		Public Overridable Property ValorTribFGTSDecTerc_Res As Double
		Public Overridable Property PagarFGTSSefip_Res As Boolean
		Public Overridable Property ValorSalFamilia_Res As Double
		Public Overridable Property TipoResContrato_Res As Byte
		Public Overridable Property UsrGerGrrf_Res As String
		Public Overridable Property DataGerGrrf_Res As Date
		Public Overridable Property EmpresaProc_Res As Short
		Public Overridable Property ObraProc_Res As String
		Public Overridable Property DataInicAviso_Res As Date
		Public Overridable Property ValorRemuneracao_Res As Double
		Public Overridable Property QtdeRemuneracao_Res As Double
		Public Overridable Property DataPgto_Res As Date
		Public Overridable Property TipoSaldoSalario_Res As Byte
		Public Overridable Property TipoCalculoFalta_Res As Byte
		Public Overridable Property ValorProvRemuneracao_Res As Double
		Public Overridable Property ValorDescRemuneracao_Res As Double
		Public Overridable Property ValorMediasDecTerc_Res As Double
		Public Overridable Property DescValeTransEntregue_Res As Boolean
		Public Overridable Property QtdeDiasUteisTrab_Res As Double
		Public Overridable Property CAP_Res As String
		Public Overridable Property DataSefip_Res As Date
		Public Overridable Property ValorFGTSExtrato_Res As Double
		Public Overridable Property ValorMediasFeriasVenc_Res As Double
		Public Overridable Property UsrAprov_Res As String
		Public Overridable Property DataAprov_Res As Date
		Public Overridable Property Aprovada_Res As Boolean
		Public Overridable Property Anexos_Res As Byte
		Public Overridable Property QtdeDiasUteis_Res As Double
		Public Overridable Property DataPrevistaPgto_Res As Date
		Public Overridable Property ValorSalBase_Res As Double
		Public Overridable Property CodCargo_Res As String
		Public Overridable Property NumFunc_Res As Integer
		Public Overridable Property DataFimAviso_Res As Date
		Public Overridable Property QtdeAvisoPrevioTrab_Res As Byte
		Public Overridable Property QtdeAvisoPrevioTrabDesc_Res As Byte
		Public Overridable Property QtdeAvisoPrevioTrabInd_Res As Byte
		Public Overridable Property QtdeAvisoPrevioInd_Res As Byte
		Public Overridable Property CodDep_Res As String
		Public Overridable Property NumReintegracao_Res As Integer
		Public Overridable Property NumSeqAvPr_Res As Integer
		Public Overridable Property DataProjetada_Res As Date
		Public Overridable Property BaseBrutaIRRF_Res As Double
		Public Overridable Property VlrDedIRRFPensao_Res As Double
        Public Overridable Property IndicaCalculoIRRF_Res As Byte
		Public Overridable Property BaseBrutaIRRFDecterc_Res As Double
		Public Overridable Property VlrDedIRRFPensaoDecterc_Res As Double
        Public Overridable Property VlrDedIRRFDependente_Res As Double
#End If
#End Region

#Region "Métodos de acesso a dados"

		''' <summary>
		''' Fills the entity's current row from objRescisaoInfo, choosing between an existing loaded
		''' row and a new one. If the entity already holds rows and the lookup finds the key, the
		''' values overwrite that row instead of adding a duplicate. For example, with a loaded row
		''' keyed (10, 1), passing (10, 1) rewrites it, while passing (10, 2) appends a row.
		''' </summary>
		Public Overloads Sub AddNew(objRescisaoInfo As RescisaoInfo)

		Try
			' Validation runs before any row is added or positioned. If ValidaDados throws, the
			' loaded rows are left exactly as they were.
			ValidaDados(objRescisaoInfo)

			' With no rows loaded there is nothing to match against, so the lookup is skipped and
			' a new row is always added.
			if RowCount <> 0 Then
				' findByPrimaryKey receives the whole incoming object, so the key fields must
				' already be set on it before AddNew is called.
				Me.findByPrimaryKey(objRescisaoInfo)

				' Only an EOF view after the lookup leads to a new row. Otherwise no row is added,
				' and the assignments below write into whichever row the view is on after the
				' lookup.
				if me.DefaultView.EOF Then
					MyBase.AddNew()
				end if

			Else
				' This is the empty-entity case: a fresh row is appended without consulting the
				' view.
				MyBase.AddNew()
			End If

			' The key columns are written first, before any other column, whether the row is new
			' or reused.
			Me.NumCapRH_Res = objRescisaoInfo.NumCapRH_Res
			Me.Num_Res = objRescisaoInfo.Num_Res
			Me.DataRescisao_Res = objRescisaoInfo.DataRescisao_Res
			Me.DataAviso_Res = objRescisaoInfo.DataAviso_Res
			Me.QtdeFerias_Res = objRescisaoInfo.QtdeFerias_Res
			Me.ValorTetoINSS_Res = objRescisaoInfo.ValorTetoINSS_Res

			' This check-then-copy pattern repeats for many columns below. When the source column
			' is null, the target column is set null instead of reading the typed property. Only
			' columns wrapped this way carry a null across; the others are assigned straight from
			' their typed properties.
			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.IndenizacaoAviso_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.IndenizacaoAviso_Res)
			Else
				Me.IndenizacaoAviso_Res = objRescisaoInfo.IndenizacaoAviso_Res
			End If

			' Aviso_Res and AvisoIndenizado_Res are copied without a null check, unlike
			' IndenizacaoAviso_Res just above.
			Me.Aviso_Res = objRescisaoInfo.Aviso_Res
			Me.AvisoIndenizado_Res = objRescisaoInfo.AvisoIndenizado_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasAviso_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasAviso_Res)
			Else
				Me.QtdeDiasAviso_Res = objRescisaoInfo.QtdeDiasAviso_Res
			End If

			Me.IndMesConvencao_Res = objRescisaoInfo.IndMesConvencao_Res
			Me.FimContratoExperiencia_Res = objRescisaoInfo.FimContratoExperiencia_Res
			Me.ValorAdiantamento_Res = objRescisaoInfo.ValorAdiantamento_Res
			Me.ValorFGTSAnt_Res = objRescisaoInfo.ValorFGTSAnt_Res
			Me.ValorFGTSMulta_Res = objRescisaoInfo.ValorFGTSMulta_Res
			Me.QtdeHoraTrab_Res = objRescisaoInfo.QtdeHoraTrab_Res
			Me.ValorSalario_Res = objRescisaoInfo.ValorSalario_Res
			Me.ValorMedias_Res = objRescisaoInfo.ValorMedias_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.Semana_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.Semana_Res)
			Else
				Me.Semana_Res = objRescisaoInfo.Semana_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DataMedia_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DataMedia_Res)
			Else
				Me.DataMedia_Res = objRescisaoInfo.DataMedia_Res
			End If

			Me.CalculaDSR_Res = objRescisaoInfo.CalculaDSR_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.NumMesesMedia_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.NumMesesMedia_Res)
			Else
				Me.NumMesesMedia_Res = objRescisaoInfo.NumMesesMedia_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasDSR_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasDSR_Res)
			Else
				Me.QtdeDiasDSR_Res = objRescisaoInfo.QtdeDiasDSR_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DescValeTrans_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DescValeTrans_Res)
			Else
				Me.DescValeTrans_Res = objRescisaoInfo.DescValeTrans_Res
			End If

			Me.ValorFixo_Res = objRescisaoInfo.ValorFixo_Res
			Me.PagaDecTerceiro_Res = objRescisaoInfo.PagaDecTerceiro_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.CodSaqueFGTS_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.CodSaqueFGTS_Res)
			Else
				Me.CodSaqueFGTS_Res = objRescisaoInfo.CodSaqueFGTS_Res
			End If

			Me.QtdeDiasFerColetivas_Res = objRescisaoInfo.QtdeDiasFerColetivas_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.HorasExtras_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.HorasExtras_Res)
			Else
				Me.HorasExtras_Res = objRescisaoInfo.HorasExtras_Res
			End If

			Me.ValorMediasFerias_Res = objRescisaoInfo.ValorMediasFerias_Res
			Me.MesAntFechado_Res = objRescisaoInfo.MesAntFechado_Res
			Me.PagaMedia_Res = objRescisaoInfo.PagaMedia_Res
			Me.TodosMeses_Res = objRescisaoInfo.TodosMeses_Res
			Me.ValeTransSalBase_Res = objRescisaoInfo.ValeTransSalBase_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasTrab_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasTrab_Res)
			Else
				Me.QtdeDiasTrab_Res = objRescisaoInfo.QtdeDiasTrab_Res
			End If

			Me.ValorProvento_Res = objRescisaoInfo.ValorProvento_Res
			Me.ValorDesconto_Res = objRescisaoInfo.ValorDesconto_Res
			Me.ValorLiquido_Res = objRescisaoInfo.ValorLiquido_Res
			Me.ValorFGTS_Res = objRescisaoInfo.ValorFGTS_Res
			Me.ValorTribINSS_Res = objRescisaoInfo.ValorTribINSS_Res
			Me.ValorTribFGTS_Res = objRescisaoInfo.ValorTribFGTS_Res
			Me.ValorTribIRRF_Res = objRescisaoInfo.ValorTribIRRF_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeFaltas_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeFaltas_Res)
			Else
				Me.QtdeFaltas_Res = objRescisaoInfo.QtdeFaltas_Res
			End If

			Me.PorcAliqIRRF_Res = objRescisaoInfo.PorcAliqIRRF_Res
			Me.QtdeHoraExt_Res = objRescisaoInfo.QtdeHoraExt_Res
			Me.QtdeMesDecTerc_Res = objRescisaoInfo.QtdeMesDecTerc_Res
			Me.QtdeMesesFerias_Res = objRescisaoInfo.QtdeMesesFerias_Res
			Me.ValorBaseFerias_Res = objRescisaoInfo.ValorBaseFerias_Res
			Me.ValorBaseDecTerc_Res = objRescisaoInfo.ValorBaseDecTerc_Res
			Me.ValorFGTSDecTerc_Res = objRescisaoInfo.ValorFGTSDecTerc_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.Complementar_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.Complementar_Res)
			Else
				Me.Complementar_Res = objRescisaoInfo.Complementar_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.NumProc_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.NumProc_Res)
			Else
				Me.NumProc_Res = objRescisaoInfo.NumProc_Res
			End If
			
			' ValorIndenizacaoAviso_Res is copied unconditionally, even though the neighbouring
			' NumProc_Res and TipoRes_Res columns get the null check. A change to how nulls are
			' handled has to be made column by column.
			Me.ValorIndenizacaoAviso_Res = objRescisaoInfo.ValorIndenizacaoAviso_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.TipoRes_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.TipoRes_Res)
			Else
				Me.TipoRes_Res = objRescisaoInfo.TipoRes_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.UsrCad_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.UsrCad_Res)
			Else
				Me.UsrCad_Res = objRescisaoInfo.UsrCad_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DataCad_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DataCad_Res)
			Else
				Me.DataCad_Res = objRescisaoInfo.DataCad_Res
			End If

			Me.PorcAliqInss_Res = objRescisaoInfo.PorcAliqInss_Res
			Me.ValorTribFGTSDecTerc_Res = objRescisaoInfo.ValorTribFGTSDecTerc_Res
			Me.PagarFGTSSefip_Res = objRescisaoInfo.PagarFGTSSefip_Res
			Me.ValorSalFamilia_Res = objRescisaoInfo.ValorSalFamilia_Res
			Me.TipoResContrato_Res = objRescisaoInfo.TipoResContrato_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.UsrGerGrrf_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.UsrGerGrrf_Res)
			Else
				Me.UsrGerGrrf_Res = objRescisaoInfo.UsrGerGrrf_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DataGerGrrf_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DataGerGrrf_Res)
			Else
				Me.DataGerGrrf_Res = objRescisaoInfo.DataGerGrrf_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.EmpresaProc_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.EmpresaProc_Res)
			Else
				Me.EmpresaProc_Res = objRescisaoInfo.EmpresaProc_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.ObraProc_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.ObraProc_Res)
			Else
				Me.ObraProc_Res = objRescisaoInfo.ObraProc_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DataInicAviso_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DataInicAviso_Res)
			Else
				Me.DataInicAviso_Res = objRescisaoInfo.DataInicAviso_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.ValorRemuneracao_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.ValorRemuneracao_Res)
			Else
				Me.ValorRemuneracao_Res = objRescisaoInfo.ValorRemuneracao_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeRemuneracao_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeRemuneracao_Res)
			Else
				Me.QtdeRemuneracao_Res = objRescisaoInfo.QtdeRemuneracao_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DataPgto_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DataPgto_Res)
			Else
				Me.DataPgto_Res = objRescisaoInfo.DataPgto_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.TipoSaldoSalario_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.TipoSaldoSalario_Res)
			Else
				Me.TipoSaldoSalario_Res = objRescisaoInfo.TipoSaldoSalario_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.TipoCalculoFalta_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.TipoCalculoFalta_Res)
			Else
				Me.TipoCalculoFalta_Res = objRescisaoInfo.TipoCalculoFalta_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.ValorProvRemuneracao_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.ValorProvRemuneracao_Res)
			Else
				Me.ValorProvRemuneracao_Res = objRescisaoInfo.ValorProvRemuneracao_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.ValorDescRemuneracao_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.ValorDescRemuneracao_Res)
			Else
				Me.ValorDescRemuneracao_Res = objRescisaoInfo.ValorDescRemuneracao_Res
			End If

			Me.ValorMediasDecTerc_Res = objRescisaoInfo.ValorMediasDecTerc_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DescValeTransEntregue_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DescValeTransEntregue_Res)
			Else
				Me.DescValeTransEntregue_Res = objRescisaoInfo.DescValeTransEntregue_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasUteisTrab_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasUteisTrab_Res)
			Else
				Me.QtdeDiasUteisTrab_Res = objRescisaoInfo.QtdeDiasUteisTrab_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.CAP_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.CAP_Res)
			Else
				Me.CAP_Res = objRescisaoInfo.CAP_Res
			End If

			' These three columns are copied without a null check. A null in the source reaches
			' them only through whatever the typed getters return.
			Me.DataSefip_Res = objRescisaoInfo.DataSefip_Res
			Me.ValorFGTSExtrato_Res = objRescisaoInfo.ValorFGTSExtrato_Res
			Me.ValorMediasFeriasVenc_Res = objRescisaoInfo.ValorMediasFeriasVenc_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.UsrAprov_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.UsrAprov_Res)
			Else
				Me.UsrAprov_Res = objRescisaoInfo.UsrAprov_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DataAprov_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DataAprov_Res)
			Else
				Me.DataAprov_Res = objRescisaoInfo.DataAprov_Res
			End If

			Me.Aprovada_Res = objRescisaoInfo.Aprovada_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.Anexos_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.Anexos_Res)
			Else
				Me.Anexos_Res = objRescisaoInfo.Anexos_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasUteis_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeDiasUteis_Res)
			Else
				Me.QtdeDiasUteis_Res = objRescisaoInfo.QtdeDiasUteis_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DataPrevistaPgto_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DataPrevistaPgto_Res)
			Else
				Me.DataPrevistaPgto_Res = objRescisaoInfo.DataPrevistaPgto_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.ValorSalBase_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.ValorSalBase_Res)
			Else
				Me.ValorSalBase_Res = objRescisaoInfo.ValorSalBase_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.CodCargo_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.CodCargo_Res)
			Else
				Me.CodCargo_Res = objRescisaoInfo.CodCargo_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.NumFunc_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.NumFunc_Res)
			Else
				Me.NumFunc_Res = objRescisaoInfo.NumFunc_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.DataFimAviso_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.DataFimAviso_Res)
			Else
				Me.DataFimAviso_Res = objRescisaoInfo.DataFimAviso_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeAvisoPrevioTrab_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeAvisoPrevioTrab_Res)
			Else
				Me.QtdeAvisoPrevioTrab_Res = objRescisaoInfo.QtdeAvisoPrevioTrab_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeAvisoPrevioTrabDesc_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeAvisoPrevioTrabDesc_Res)
			Else
				Me.QtdeAvisoPrevioTrabDesc_Res = objRescisaoInfo.QtdeAvisoPrevioTrabDesc_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeAvisoPrevioTrabInd_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeAvisoPrevioTrabInd_Res)
			Else
				Me.QtdeAvisoPrevioTrabInd_Res = objRescisaoInfo.QtdeAvisoPrevioTrabInd_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.QtdeAvisoPrevioInd_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.QtdeAvisoPrevioInd_Res)
			Else
				Me.QtdeAvisoPrevioInd_Res = objRescisaoInfo.QtdeAvisoPrevioInd_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.CodDep_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.CodDep_Res)
			Else
				Me.CodDep_Res = objRescisaoInfo.CodDep_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.NumReintegracao_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.NumReintegracao_Res)
			Else
				Me.NumReintegracao_Res = objRescisaoInfo.NumReintegracao_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.NumSeqAvPr_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.NumSeqAvPr_Res)
			Else
				Me.NumSeqAvPr_Res = objRescisaoInfo.NumSeqAvPr_Res
			End If

			' DataProjetada_Res is copied directly, while the IRRF columns after it all go through
			' the null check.
			Me.DataProjetada_Res = objRescisaoInfo.DataProjetada_Res

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.BaseBrutaIRRF_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.BaseBrutaIRRF_Res)
			Else
				Me.BaseBrutaIRRF_Res = objRescisaoInfo.BaseBrutaIRRF_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.VlrDedIRRFPensao_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.VlrDedIRRFPensao_Res)
			Else
				Me.VlrDedIRRFPensao_Res = objRescisaoInfo.VlrDedIRRFPensao_Res
			End If

            ' IndicaCalculoIRRF_Res follows the same null-or-copy pattern as its neighbours. Only
            ' its indentation differs.
            If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.IndicaCalculoIRRF_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.IndicaCalculoIRRF_Res)
			Else
                Me.IndicaCalculoIRRF_Res = objRescisaoInfo.IndicaCalculoIRRF_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.BaseBrutaIRRFDecterc_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.BaseBrutaIRRFDecterc_Res)
			Else
				Me.BaseBrutaIRRFDecterc_Res = objRescisaoInfo.BaseBrutaIRRFDecterc_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.VlrDedIRRFPensaoDecterc_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.VlrDedIRRFPensaoDecterc_Res)
			Else
				Me.VlrDedIRRFPensaoDecterc_Res = objRescisaoInfo.VlrDedIRRFPensaoDecterc_Res
			End If

			If (objRescisaoInfo.IsColumnNull(objRescisaoInfo.ColumnNames.VlrDedIRRFDependente_Res)) Then
				setColumnNull(objRescisaoInfo.ColumnNames.VlrDedIRRFDependente_Res)
			Else
				Me.VlrDedIRRFDependente_Res = objRescisaoInfo.VlrDedIRRFDependente_Res
			End If

		Catch ex As Exception
			' Throw without an operand rethrows the caught exception with its original stack
			' trace. Callers therefore see failures from validation or from the base calls
			' unchanged.
			Throw
		End Try
		End Sub

		''' <summary>
		''' Validates the object, then passes it whole to the base class Insert. Unlike AddNew, this
		''' method does not look up, add or position any loaded row itself.
		''' </summary>
		Public Sub Insert(objRescisaoInfo As RescisaoInfo)

		Try
			ValidaDados(objRescisaoInfo)
			' The base call receives the same RescisaoInfo that was validated, so any field
			' ValidaDados relies on must be set before calling.
			MyBase.Insert(objRescisaoInfo)
		Catch ex As Exception
			Throw
		End Try
		End Sub

		''' <summary>
		''' Alter mirrors Insert: ValidaDados runs first, then the object goes unchanged to the base
		''' class Alter. A validation failure stops the call before the base class is reached.
		''' </summary>
		Public Sub Alter(objRescisaoInfo As RescisaoInfo)

		Try
			ValidaDados(objRescisaoInfo)
			MyBase.Alter(objRescisaoInfo)
		Catch ex As Exception
			Throw
		End Try
		End Sub

		 ''' <summary>
		 ''' Convenience overload that takes the two key values directly. It builds a RescisaoInfo
		 ''' holding only those keys and delegates to the object overload. Because Num_Res is a
		 ''' Byte, a caller converting a larger number fails with an overflow before this method
		 ''' runs, under default overflow checking.
		 ''' </summary>
		 Public Sub Delete(NumCapRH_Res as Integer,Num_Res as Byte)

		Try

			' ValidaDELETE runs here and again inside the overload called below. An exception from
			' this first call stops the delete before any object is built.
			ValidaDELETE(NumCapRH_Res, Num_Res)
			
			' Only Num_Res and NumCapRH_Res are set on this object. Every other column keeps its
			' default, so the delegated call has nothing to work with beyond the key.
			Dim objRescisaoInfo as New RescisaoInfo()
			objRescisaoInfo.Num_Res = Num_Res
			objRescisaoInfo.NumCapRH_Res = NumCapRH_Res
			
			' This resolves to the RescisaoInfo overload, which performs the base delete and the
			' removal from the loaded rows.
			Delete(objRescisaoInfo)
		Catch ex As Exception
			Throw
		End Try
		End Sub

		''' <summary>
		''' Removes a record in two stages. First the base class Delete runs with the given object.
		''' Then, if rows are loaded, the row with the same key is found and removed from them. If
		''' ValidaDELETE or the base delete throws, the loaded rows are left untouched.
		''' </summary>
		Public Sub Delete(objRescisaoInfo As RescisaoInfo)
			Dim objRescisao as new Rescisao()

		Try

			' Only the two key fields are validated here. Other fields of objRescisaoInfo play no
			' part in the check.
			ValidaDELETE(objRescisaoInfo.NumCapRH_Res, objRescisaoInfo.Num_Res)

			' The base delete comes before the in-memory removal. A loaded row is therefore only
			' dropped after that call has returned without throwing.
			MyBase.Delete(objRescisaoInfo)

			' With no rows loaded, the base delete is the whole operation and the position/filter
			' handling is skipped.
			if RowCount <> 0 Then
				' The lookup below moves the view's current row. Saving the position and filter
				' first, and restoring them at the end, brackets that movement. Both calls must
				' stay paired around the lookup and the removal.
				ArmazenarPosicaoEFiltro()

				' A fresh object carrying only the key is used for the lookup, so the search
				' depends on nothing but Num_Res and NumCapRH_Res. For example, an input of (10,
				' 1) searches with exactly 10 and 1.
				dim objRescisaoInfoTemp as new RescisaoInfo()
				objRescisaoInfoTemp.Num_Res = objRescisaoInfo.Num_Res
				objRescisaoInfoTemp.NumCapRH_Res = objRescisaoInfo.NumCapRH_Res
				Me.findByPrimaryKey(objRescisaoInfoTemp)
	
				' If the key is not among the loaded rows, the view is at EOF and nothing is
				' removed. The base delete has still run, and the position and filter are still
				' restored.
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits the delete to the single record the lookup positioned
					' on, not every row in the view.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' acceptChanges is called on that same current record right after its removal,
					' using the same adAffectCurrent scope as the delete.
					Me.acceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' The restore runs whether or not a row was found. It is not reached if the lookup
				' or the removal throws, because the Catch only rethrows.
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			' Rethrowing without an operand keeps the original stack trace, so failures from
			' ValidaDELETE, the base delete or the row removal reach the caller as raised.
			Throw
		End Try
		End Sub
#End Region
End Class
