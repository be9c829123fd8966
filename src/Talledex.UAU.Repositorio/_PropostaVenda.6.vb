' Keeps a PropostaVendaInfo object and this entity's loaded rows in step, and puts a validation
' call in front of each insert, alter and delete. AddNew either reuses the loaded row whose key
' matches the info object or appends a new row, then copies the listed columns across. Nullable
' columns are copied as explicit nulls when the source is null. Insert and Alter run ValidaDados
' before the matching base call. Both Delete overloads run ValidaDELETE and end in the object
' overload, which, after the base delete, also removes the matching loaded row and restores the
' saved position and filter.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaVenda
    Inherits SqlClientEntity

#Region "Métodos Públicos"
	''' <summary>
	''' Upsert into the loaded rows: ValidaDados runs first, so if it throws, no row has been
	''' appended or located yet and the current row is left where it was.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPropostaVendaInfo As PropostaVendaInfo)
		Try

			ValidaDados(objPropostaVendaInfo)
			' With nothing loaded there is nothing to search, so a row is appended at once.
			' Otherwise the key lookup decides. If a row with the same key is already loaded, the
			' assignments below land on that row, so two AddNew calls with the same NumProp_pven
			' overwrite one row instead of adding a second.
			If Me.RowCount = 0 Then
				MyBase.AddNew()
			Else
				Me.FindByPrimaryKey(objPropostaVendaInfo)
				' EOF after the lookup means no loaded row matched the key, so a new row is
				' appended and becomes the target of the assignments.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If

			' Every assignment from here on writes to the current row: either the one just
			' appended or the one the key lookup found. The key is written first so a new row
			' carries its identity.
			Me.NumProp_pven = objPropostaVendaInfo.NumProp_pven


            Me.Empresa_pven = objPropostaVendaInfo.Empresa_pven


            Me.Obra_pven = objPropostaVendaInfo.Obra_pven
            Me.NumPptCliente_pven = objPropostaVendaInfo.NumPptCliente_pven
            Me.CodPesVendedor_pven = objPropostaVendaInfo.CodPesVendedor_pven
            ' These columns are copied with no null check: whatever the source property returns is
            ' written to the row.
            Me.ValorTot_pven = objPropostaVendaInfo.ValorTot_pven


            Me.Juros_pven = objPropostaVendaInfo.Juros_pven


            Me.Multa_pven = objPropostaVendaInfo.Multa_pven


            Me.Desconto_pven = objPropostaVendaInfo.Desconto_pven


            Me.Acrescimo_pven = objPropostaVendaInfo.Acrescimo_pven


            Me.Periodo_pven = objPropostaVendaInfo.Periodo_pven


            Me.UsrCad_pven = objPropostaVendaInfo.UsrCad_pven


            Me.DataCad_pven = objPropostaVendaInfo.DataCad_pven

            ' Pattern for nullable columns: a null in the source becomes an explicit SetColumnNull
            ' on the target instead of an assignment. When an existing row is being reused, an
            ' earlier approval user is cleared rather than left in place.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.UsrAprov_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.UsrAprov_pven)
            Else
                Me.UsrAprov_pven = objPropostaVendaInfo.UsrAprov_pven
            End If

            ' The approval date is checked on its own, so a row can carry an approval user with a
            ' null approval date, or the other way round.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.DataAprov_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.DataAprov_pven)
            Else
                Me.DataAprov_pven = objPropostaVendaInfo.DataAprov_pven
            End If

            ' The cancellation user and date below follow the same per-column null rule, and each
            ' is checked independently.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.UsrCancel_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.UsrCancel_pven)
            Else
                Me.UsrCancel_pven = objPropostaVendaInfo.UsrCancel_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.DataCancel_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.DataCancel_pven)
            Else
                Me.DataCancel_pven = objPropostaVendaInfo.DataCancel_pven
            End If

            ' The confirmation user and date use the same null handling as the approval and
            ' cancellation pairs above.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.UsrConf_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.UsrConf_pven)
            Else
                Me.UsrConf_pven = objPropostaVendaInfo.UsrConf_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.DataConf_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.DataConf_pven)
            Else
                Me.DataConf_pven = objPropostaVendaInfo.DataConf_pven
            End If

            ' Unlike the audit pairs above, both status columns are always assigned directly from
            ' the source, with no null branch.
            Me.StatusAprov_pven = objPropostaVendaInfo.StatusAprov_pven


            Me.Status_pven = objPropostaVendaInfo.Status_pven


            Me.PlanoIndexador_pven = objPropostaVendaInfo.PlanoIndexador_pven


            Me.JurContrato_pven = objPropostaVendaInfo.JurContrato_pven


            Me.Adiantamento_pven = objPropostaVendaInfo.Adiantamento_pven


            Me.ReajusteAnual_pven = objPropostaVendaInfo.ReajusteAnual_pven


            Me.GerarResiduo_pven = objPropostaVendaInfo.GerarResiduo_pven


            Me.CarenciaAtraso_pven = objPropostaVendaInfo.CarenciaAtraso_pven


            Me.RetroagirIdx_pven = objPropostaVendaInfo.RetroagirIdx_pven


            Me.DataBaseResiduo_pven = objPropostaVendaInfo.DataBaseResiduo_pven


            Me.CorrecaoAtr_pven = objPropostaVendaInfo.CorrecaoAtr_pven


            Me.CorrecaoProRata_pven = objPropostaVendaInfo.CorrecaoProRata_pven


            Me.CobrarTaxaBol_pven = objPropostaVendaInfo.CobrarTaxaBol_pven


            Me.ValProvisaoCurto_pven = objPropostaVendaInfo.ValProvisaoCurto_pven


            Me.ValProvisaoLongo_pven = objPropostaVendaInfo.ValProvisaoLongo_pven


            Me.CarenciaAtrasoCorrecao_pven = objPropostaVendaInfo.CarenciaAtrasoCorrecao_pven


            Me.AntecipaCorrecao_pven = objPropostaVendaInfo.AntecipaCorrecao_pven


            Me.CobrarJurosRecPosChave_pven = objPropostaVendaInfo.CobrarJurosRecPosChave_pven


            Me.TipoVenda_pven = objPropostaVendaInfo.TipoVenda_pven

            ' Optional reference numbers: each is either copied or set to null on its own, so any
            ' mix of filled and empty references carries over exactly as in the source.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.CodDvg_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.CodDvg_pven)
            Else
                Me.CodDvg_pven = objPropostaVendaInfo.CodDvg_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.NumFin_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.NumFin_pven)
            Else
                Me.NumFin_pven = objPropostaVendaInfo.NumFin_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.CodHrq_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.CodHrq_pven)
            Else
                Me.CodHrq_pven = objPropostaVendaInfo.CodHrq_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.NumComissao_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.NumComissao_pven)
            Else
                Me.NumComissao_pven = objPropostaVendaInfo.NumComissao_pven
            End If

            ' A null observation in the source clears any observation text already on a reused
            ' row.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.Obs_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.Obs_pven)
            Else
                Me.Obs_pven = objPropostaVendaInfo.Obs_pven
            End If

            Me.MultaFracionada_pven = objPropostaVendaInfo.MultaFracionada_pven


            Me.AntecipaJurosLinear_pven = objPropostaVendaInfo.AntecipaJurosLinear_pven

            ' Only the reajuste month period has a null branch here; the surrounding reajuste and
            ' correction flags are copied unconditionally.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.PeriodoMesReajuste_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.PeriodoMesReajuste_pven)
            Else
                Me.PeriodoMesReajuste_pven = objPropostaVendaInfo.PeriodoMesReajuste_pven
            End If

            ' From here to AnteciparCorrecaoProxPer_pven, every column is a direct copy, so the
            ' source values are written even when a reused row already held different ones.
            Me.DataProposta_pven = objPropostaVendaInfo.DataProposta_pven


            Me.ZerarCorrecaoNegativa_pven = objPropostaVendaInfo.ZerarCorrecaoNegativa_pven
            Me.JuroAtrasoMensal_pven = objPropostaVendaInfo.JuroAtrasoMensal_pven
            Me.CorrecaoCrescente_pven = objPropostaVendaInfo.CorrecaoCrescente_pven
            Me.CorrecaoAtrasoPerson_pven = objPropostaVendaInfo.CorrecaoAtrasoPerson_pven
            Me.JurosAnual_pven = objPropostaVendaInfo.JurosAnual_pven
            Me.PeriodoMesJuros_pven = objPropostaVendaInfo.PeriodoMesJuros_pven
            Me.AnteciparCorrecaoProxPer_pven = objPropostaVendaInfo.AnteciparCorrecaoProxPer_pven

            ' Attachments and the opportunity percentage are nullable and cleared on the target
            ' when the source holds null.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.Anexos_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.Anexos_pven)
            Else
                Me.Anexos_pven = objPropostaVendaInfo.Anexos_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.PorcOportunidade_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.PorcOportunidade_pven)
            Else
                Me.PorcOportunidade_pven = objPropostaVendaInfo.PorcOportunidade_pven
            End If

            Me.AteHabiteSe_pven = objPropostaVendaInfo.AteHabiteSe_pven
            Me.RET_pven = objPropostaVendaInfo.RET_pven

            ' NumRet_pven is nullable even though RET_pven just above is always copied, so the
            ' flag can be set while the number is empty.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.NumRet_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.NumRet_pven)
            Else
                Me.NumRet_pven = objPropostaVendaInfo.NumRet_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.NumCsf_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.NumCsf_pven)
            Else
                Me.NumCsf_pven = objPropostaVendaInfo.NumCsf_pven
            End If

            ' The contract start and end dates are checked separately, so one may be null while
            ' the other holds a value.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.DataIniContrato_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.DataIniContrato_pven)
            Else
                Me.DataIniContrato_pven = objPropostaVendaInfo.DataIniContrato_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.DataFimContrato_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.DataFimContrato_pven)
            Else
                Me.DataFimContrato_pven = objPropostaVendaInfo.DataFimContrato_pven
            End If

            ' TipoFianca_pven is always copied, while the three fiança texts, date and value below
            ' are each nullable in their own right.
            Me.TipoFianca_pven = objPropostaVendaInfo.TipoFianca_pven

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.Txt1Fianca_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.Txt1Fianca_pven)
            Else
                Me.Txt1Fianca_pven = objPropostaVendaInfo.Txt1Fianca_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.Txt2Fianca_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.Txt2Fianca_pven)
            Else
                Me.Txt2Fianca_pven = objPropostaVendaInfo.Txt2Fianca_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.Txt3Fianca_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.Txt3Fianca_pven)
            Else
                Me.Txt3Fianca_pven = objPropostaVendaInfo.Txt3Fianca_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.DataFianca_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.DataFianca_pven)
            Else
                Me.DataFianca_pven = objPropostaVendaInfo.DataFianca_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.ValFianca_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.ValFianca_pven)
            Else
                Me.ValFianca_pven = objPropostaVendaInfo.ValFianca_pven
            End If

            ' The fire insurance name, policy, value and due date are four independent nullable
            ' columns. Clearing one in the source does not clear the others.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.NomeSegIncendio_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.NomeSegIncendio_pven)
            Else
                Me.NomeSegIncendio_pven = objPropostaVendaInfo.NomeSegIncendio_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.ApoliceSegIncendio_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.ApoliceSegIncendio_pven)
            Else
                Me.ApoliceSegIncendio_pven = objPropostaVendaInfo.ApoliceSegIncendio_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.ValSegIncendio_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.ValSegIncendio_pven)
            Else
                Me.ValSegIncendio_pven = objPropostaVendaInfo.ValSegIncendio_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.DataVencSegIncendio_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.DataVencSegIncendio_pven)
            Else
                Me.DataVencSegIncendio_pven = objPropostaVendaInfo.DataVencSegIncendio_pven
            End If

            ' ContratoCEF_pven follows the same rule: null in the source means null on the row.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.ContratoCEF_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.ContratoCEF_pven)
            Else
                Me.ContratoCEF_pven = objPropostaVendaInfo.ContratoCEF_pven
            End If

            ' The three launch history texts are nullable one by one and are copied or cleared
            ' separately.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.HistLanc_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.HistLanc_pven)
            Else
                Me.HistLanc_pven = objPropostaVendaInfo.HistLanc_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.HistLancRec_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.HistLancRec_pven)
            Else
                Me.HistLancRec_pven = objPropostaVendaInfo.HistLancRec_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.HistLancJurosCorrecao_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.HistLancJurosCorrecao_pven)
            Else
                Me.HistLancJurosCorrecao_pven = objPropostaVendaInfo.HistLancJurosCorrecao_pven
            End If

            ' These five columns are copied directly, with no null handling.
            Me.SPEDPisCofins_pven = objPropostaVendaInfo.SPEDPisCofins_pven
            Me.Atividade_pven = objPropostaVendaInfo.Atividade_pven
            Me.DiaRepasse_pven = objPropostaVendaInfo.DiaRepasse_pven
            Me.CobrarImposto_pven = objPropostaVendaInfo.CobrarImposto_pven
            Me.CobrarTaxaAdm_pven = objPropostaVendaInfo.CobrarTaxaAdm_pven

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.NumPcb_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.NumPcb_pven)
            Else
                Me.NumPcb_pven = objPropostaVendaInfo.NumPcb_pven
            End If

            Me.UtilizarDescUltimaParc_pven = objPropostaVendaInfo.UtilizarDescUltimaParc_pven

            ' The contract type, amortization method, both price indices, annual interest percent
            ' and interest application are all nullable and copied or cleared one by one.
            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.TipoContrato_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.TipoContrato_pven)
            Else
                Me.TipoContrato_pven = objPropostaVendaInfo.TipoContrato_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.MetodoAmortizacao_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.MetodoAmortizacao_pven)
            Else
                Me.MetodoAmortizacao_pven = objPropostaVendaInfo.MetodoAmortizacao_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.IndicPrecoPreObra_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.IndicPrecoPreObra_pven)
            Else
                Me.IndicPrecoPreObra_pven = objPropostaVendaInfo.IndicPrecoPreObra_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.IndicePrecoPosObra_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.IndicePrecoPosObra_pven)
            Else
                Me.IndicePrecoPosObra_pven = objPropostaVendaInfo.IndicePrecoPosObra_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.JurosAnualPercent_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.JurosAnualPercent_pven)
            Else
                Me.JurosAnualPercent_pven = objPropostaVendaInfo.JurosAnualPercent_pven
            End If

            If objPropostaVendaInfo.IsColumnNull(objPropostaVendaInfo.ColumnNames.AplicacaoJuros_pven) Then
                Me.SetColumnNull(objPropostaVendaInfo.ColumnNames.AplicacaoJuros_pven)
            Else
                Me.AplicacaoJuros_pven = objPropostaVendaInfo.AplicacaoJuros_pven
            End If

            ' Last column copied. No save call is made in this method; the changes stay on the
            ' in-memory row.
            Me.TermoReserva_pven = objPropostaVendaInfo.TermoReserva_pven
        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace,
            ' so this block adds no handling of its own.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the whole object to the base Insert. The base call is never reached
    ''' when ValidaDados throws, and unlike AddNew this method does not look up or reposition loaded
    ''' rows.
    ''' </summary>
    Public Sub Insert(ByVal objPropostaVendaInfo As PropostaVendaInfo)
        Try
            ValidaDados(objPropostaVendaInfo)
            MyBase.Insert(objPropostaVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same order as Insert: ValidaDados guards the base Alter, so invalid data stops the call
    ''' before it reaches the base class.
    ''' </summary>
    Public Sub Alter(ByVal objPropostaVendaInfo As PropostaVendaInfo)
        Try
            ValidaDados(objPropostaVendaInfo)
            MyBase.Alter(objPropostaVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	''' <summary>
	''' Delete by key alone: the info object built here has only NumProp_pven set. On this path
	''' ValidaDELETE runs twice, once here and again in the object overload it calls.
	''' </summary>
	Public Sub Delete(ByVal NumProp_pven As Integer)
		Try
			ValidaDELETE(NumProp_pven)
			Dim info As New PropostaVendaInfo
			info.NumProp_pven = NumProp_pven
			Delete(info)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Of the incoming object, only NumProp_pven is used for validation and for the local lookup;
	''' the whole object goes to the base Delete.
	''' </summary>
	Public Sub Delete(ByVal objPropostaVendaInfo As PropostaVendaInfo)
		Dim _PropostaVenda As New PropostaVenda

		Try
			ValidaDELETE(objPropostaVendaInfo.NumProp_pven)
			' The base delete runs before any loaded row is touched. If it or ValidaDELETE throws,
			' the loaded rows are left as they were.
			MyBase.Delete(objPropostaVendaInfo)

			' Local cleanup runs only when rows are loaded; with none there is nothing to search
			' or remove.
			If Me.RowCount <> 0 Then

				' The key lookup below moves the current position and view. The position and
				' filter are saved first so the caller's view can be put back afterwards.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh object holding only the key, so the lookup matches on NumProp_pven and
				' not on any other values the caller's object carries.
				Dim info As New PropostaVendaInfo
				info.NumProp_pven = objPropostaVendaInfo.NumProp_pven
				MyBase.FindByPrimaryKey(info)
				' If the deleted key was never loaded, the lookup ends at EOF and nothing local is
				' removed.
				If Not Me.DefaultView.EOF Then
					' The matching loaded row is removed from the view, then AcceptChanges is
					' called on the entity right after.
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If

				' Puts back the position and filter saved before the lookup, so the caller
				' continues from where it was, minus the removed row.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			' Rethrows the original exception unchanged after a failure in validation, the base
			' delete or the local removal.
			Throw
		End Try

	End Sub
#End Region

End Class
