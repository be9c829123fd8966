' Copies a VendaHistInfo object into the inherited rowset and forwards insert, alter and delete
' requests to the SqlClientEntity base, running ValidaDados or ValidaDELETE first in each case.
' AddNew behaves as an upsert on the rows already loaded: it looks for a row with the same primary
' key, appends a new row only when none matches, and then overwrites the columns from the info
' object, carrying nulls across as column nulls. Insert and Alter pass the whole info object to
' the base once validation returns. Delete by key values builds a key-only info object and hands
' it to the object overload. That overload deletes through the base and then also removes the
' matching row from the loaded rowset, restoring the caller's position and filter afterwards.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

#Region "Métodos para manipulação dos dados..."

#Region "CRUD..."

#Region "AddNew..."
    ''' <summary>
    ''' Prepara o objeto Recordset para receber dados de um novo registro.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendaHistInfo As VendaHistInfo)
        ' The Try only rethrows, so any exception from validation, lookup or a property setter
        ' reaches the caller unchanged, and the row may be left partly filled if a setter fails
        ' midway.
        Try
            'Valida os dados recebidos...
            ValidaDados(objVendaHistInfo)
            ' With no rows loaded there is nothing to search, so a blank row is appended straight
            ' away and FindByPrimaryKey is skipped.
            If MyBase.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' FindByPrimaryKey receives the whole info object and searches on its key values;
                ' if it finds a row, the current row moves there and the assignments below
                ' overwrite that row instead of creating a duplicate.
                MyBase.FindByPrimaryKey(objVendaHistInfo)

                ' EOF after the search means no loaded row has this key, so a new row is appended.
                ' For example, with 3 rows loaded and none matching key (1, "A1", 10, 2), EOF is
                ' true and a fourth row is added. If one of them matches, EOF is false and that
                ' row is updated in place.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            'Carrega as propriedades de VendaHist...
            Me.Empresa_vhist = objVendaHistInfo.Empresa_vhist
            ' Empresa (set just above), Obra, NumVend and Num are the four values Delete copies
            ' into the parameter object for FindByPrimaryKey, so they identify the row this method
            ' fills.
            Me.Obra_vhist = objVendaHistInfo.Obra_vhist
            Me.NumVend_vhist = objVendaHistInfo.NumVend_vhist
            Me.Num_vhist = objVendaHistInfo.Num_vhist
            Me.UsrCad_vhist = objVendaHistInfo.UsrCad_vhist
            Me.DataCad_vhist = objVendaHistInfo.DataCad_vhist
            Me.TipoMnt_vhist = objVendaHistInfo.TipoMnt_vhist

            ' Each nullable column follows this pattern. It asks the info object whether the
            ' column is null and, if so, marks the same column null on this row instead of reading
            ' the typed property. The column name comes from the info object's ColumnNames, so
            ' both sides must use the same name. For example, a null Juros_vhist in the info
            ' object leaves Juros_vhist null here, even when the row being overwritten held a
            ' value.
            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.NumNovaVend_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.NumNovaVend_vhist)
            Else
                Me.NumNovaVend_vhist = objVendaHistInfo.NumNovaVend_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Juros_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Juros_vhist)
            Else
                Me.Juros_vhist = objVendaHistInfo.Juros_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Multa_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Multa_vhist)
            Else
                Me.Multa_vhist = objVendaHistInfo.Multa_vhist
            End If

            ' Columns assigned without an IsColumnNull check, like these two, always take the
            ' typed property value from the info object. A null in the source is never carried
            ' over for them.
            Me.CarenciaAtraso_vhist = objVendaHistInfo.CarenciaAtraso_vhist
            Me.RetroagirIdx_vhist = objVendaHistInfo.RetroagirIdx_vhist

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataBaseResiduo_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataBaseResiduo_vhist)
            Else
                Me.DataBaseResiduo_vhist = objVendaHistInfo.DataBaseResiduo_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.JurContrato_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.JurContrato_vhist)
            Else
                Me.JurContrato_vhist = objVendaHistInfo.JurContrato_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.GerarResiduo_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.GerarResiduo_vhist)
            Else
                Me.GerarResiduo_vhist = objVendaHistInfo.GerarResiduo_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ReajusteAnual_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ReajusteAnual_vhist)
            Else
                Me.ReajusteAnual_vhist = objVendaHistInfo.ReajusteAnual_vhist
            End If

            ' More directly copied columns. These three need no null check at this point in the
            ' code, so their values overwrite the existing row as they are.
            Me.CorrecaoProRata_vhist = objVendaHistInfo.CorrecaoProRata_vhist
            Me.CorrecaoAtr_vhist = objVendaHistInfo.CorrecaoAtr_vhist
            Me.AniversarioContr_vhist = objVendaHistInfo.AniversarioContr_vhist

            ' PlanoIndexador_vhist goes back to the null-checked pattern, so a missing plan stays
            ' null instead of being replaced by a default value.
            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.PlanoIndexador_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.PlanoIndexador_vhist)
            Else
                Me.PlanoIndexador_vhist = objVendaHistInfo.PlanoIndexador_vhist
            End If

            ' Another block of unconditional copies. The assignment order has no effect on the
            ' outcome because each column is set independently.
            Me.CarenciaAtrasoCorrecao_vhist = objVendaHistInfo.CarenciaAtrasoCorrecao_vhist
            Me.AntecipaCorrecao_vhist = objVendaHistInfo.AntecipaCorrecao_vhist
            Me.CobrarJurosRecPosChave_vhist = objVendaHistInfo.CobrarJurosRecPosChave_vhist
            Me.DataMnt_vhist = objVendaHistInfo.DataMnt_vhist
            Me.ObraFiscal_vhist = objVendaHistInfo.ObraFiscal_vhist
            Me.MultaFracionada_vhist = objVendaHistInfo.MultaFracionada_vhist
            Me.AntecipaJurosLinear_vhist = objVendaHistInfo.AntecipaJurosLinear_vhist

            ' From here the sale's snapshot fields, such as contract, seller, client, values and
            ' statuses, each go through the null check. This keeps columns that were empty in the
            ' source empty in the history row.
            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.PeriodoMesReajuste_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.PeriodoMesReajuste_vhist)
            Else
                Me.PeriodoMesReajuste_vhist = objVendaHistInfo.PeriodoMesReajuste_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Contrato_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Contrato_vhist)
            Else
                Me.Contrato_vhist = objVendaHistInfo.Contrato_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Vendedor_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Vendedor_vhist)
            Else
                Me.Vendedor_vhist = objVendaHistInfo.Vendedor_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Cliente_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Cliente_vhist)
            Else
                Me.Cliente_vhist = objVendaHistInfo.Cliente_vhist
            End If

            ' The monetary columns that follow are copied only when present. An absent total or
            ' discount becomes a column null rather than zero, so null and zero stay distinct.
            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValorTot_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValorTot_vhist)
            Else
                Me.ValorTot_vhist = objVendaHistInfo.ValorTot_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValDesconto_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValDesconto_vhist)
            Else
                Me.ValDesconto_vhist = objVendaHistInfo.ValDesconto_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.UsrCadVen_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.UsrCadVen_vhist)
            Else
                Me.UsrCadVen_vhist = objVendaHistInfo.UsrCadVen_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.UsrStatus_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.UsrStatus_vhist)
            Else
                Me.UsrStatus_vhist = objVendaHistInfo.UsrStatus_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.IntExt_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.IntExt_vhist)
            Else
                Me.IntExt_vhist = objVendaHistInfo.IntExt_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataVen_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataVen_vhist)
            Else
                Me.DataVen_vhist = objVendaHistInfo.DataVen_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.StatusVen_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.StatusVen_vhist)
            Else
                Me.StatusVen_vhist = objVendaHistInfo.StatusVen_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValAcrescimo_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValAcrescimo_vhist)
            Else
                Me.ValAcrescimo_vhist = objVendaHistInfo.ValAcrescimo_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Adiantamento_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Adiantamento_vhist)
            Else
                Me.Adiantamento_vhist = objVendaHistInfo.Adiantamento_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.StatusEscritura_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.StatusEscritura_vhist)
            Else
                Me.StatusEscritura_vhist = objVendaHistInfo.StatusEscritura_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.StatusCobranca_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.StatusCobranca_vhist)
            Else
                Me.StatusCobranca_vhist = objVendaHistInfo.StatusCobranca_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValCorretagem_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValCorretagem_vhist)
            Else
                Me.ValCorretagem_vhist = objVendaHistInfo.ValCorretagem_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValLiberarCorretor_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValLiberarCorretor_vhist)
            Else
                Me.ValLiberarCorretor_vhist = objVendaHistInfo.ValLiberarCorretor_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Anexos_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Anexos_vhist)
            Else
                Me.Anexos_vhist = objVendaHistInfo.Anexos_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataCessao_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataCessao_vhist)
            Else
                Me.DataCessao_vhist = objVendaHistInfo.DataCessao_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataCancel_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataCancel_vhist)
            Else
                Me.DataCancel_vhist = objVendaHistInfo.DataCancel_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.CodDvg_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.CodDvg_vhist)
            Else
                Me.CodDvg_vhist = objVendaHistInfo.CodDvg_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.NumFin_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.NumFin_vhist)
            Else
                Me.NumFin_vhist = objVendaHistInfo.NumFin_vhist
            End If

            ' These provision and sale-type columns are copied without a null check and so always
            ' take the info object's value.
            Me.CobrarTaxaBol_vhist = objVendaHistInfo.CobrarTaxaBol_vhist
            Me.DataCadVen_vhist = objVendaHistInfo.DataCadVen_vhist
            Me.AlmoxCentral_vhist = objVendaHistInfo.AlmoxCentral_vhist
            Me.TipoVenda_vhist = objVendaHistInfo.TipoVenda_vhist
            Me.DiaRepasse_vhist = objVendaHistInfo.DiaRepasse_vhist
            Me.ValProvisaoCurto_vhist = objVendaHistInfo.ValProvisaoCurto_vhist
            Me.ValProvisaoLongo_vhist = objVendaHistInfo.ValProvisaoLongo_vhist

            ' The Cap* columns are null-checked, while their matching Val* amounts above are not,
            ' so an amount can be set while its Cap* column stays null.
            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.CapProvisaoCurto_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.CapProvisaoCurto_vhist)
            Else
                Me.CapProvisaoCurto_vhist = objVendaHistInfo.CapProvisaoCurto_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.CapProvisaoLongo_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.CapProvisaoLongo_vhist)
            Else
                Me.CapProvisaoLongo_vhist = objVendaHistInfo.CapProvisaoLongo_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataIniContrato_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataIniContrato_vhist)
            Else
                Me.DataIniContrato_vhist = objVendaHistInfo.DataIniContrato_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataFimContrato_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataFimContrato_vhist)
            Else
                Me.DataFimContrato_vhist = objVendaHistInfo.DataFimContrato_vhist
            End If

            ' TipoFianca_vhist is always copied, but the guarantee details that follow (text
            ' lines, date, value) stay null whenever the source leaves them empty.
            Me.TipoFianca_vhist = objVendaHistInfo.TipoFianca_vhist

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Txt1Fianca_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Txt1Fianca_vhist)
            Else
                Me.Txt1Fianca_vhist = objVendaHistInfo.Txt1Fianca_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Txt2Fianca_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Txt2Fianca_vhist)
            Else
                Me.Txt2Fianca_vhist = objVendaHistInfo.Txt2Fianca_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.Txt3Fianca_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.Txt3Fianca_vhist)
            Else
                Me.Txt3Fianca_vhist = objVendaHistInfo.Txt3Fianca_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataFianca_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataFianca_vhist)
            Else
                Me.DataFianca_vhist = objVendaHistInfo.DataFianca_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValFianca_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValFianca_vhist)
            Else
                Me.ValFianca_vhist = objVendaHistInfo.ValFianca_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.NomeSegIncendio_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.NomeSegIncendio_vhist)
            Else
                Me.NomeSegIncendio_vhist = objVendaHistInfo.NomeSegIncendio_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ApoliceSegIncendio_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ApoliceSegIncendio_vhist)
            Else
                Me.ApoliceSegIncendio_vhist = objVendaHistInfo.ApoliceSegIncendio_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValSegIncendio_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValSegIncendio_vhist)
            Else
                Me.ValSegIncendio_vhist = objVendaHistInfo.ValSegIncendio_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataVencSegIncendio_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataVencSegIncendio_vhist)
            Else
                Me.DataVencSegIncendio_vhist = objVendaHistInfo.DataVencSegIncendio_vhist
            End If

            ' ValDescontoImposto_vhist is assigned unconditionally, unlike the other discount
            ' columns, which are all null-checked.
            Me.ValDescontoImposto_vhist = objVendaHistInfo.ValDescontoImposto_vhist

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataAprovacao_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataAprovacao_vhist)
            Else
                Me.DataAprovacao_vhist = objVendaHistInfo.DataAprovacao_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.UsrAprovacao_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.UsrAprovacao_vhist)
            Else
                Me.UsrAprovacao_vhist = objVendaHistInfo.UsrAprovacao_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.HistLanc_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.HistLanc_vhist)
            Else
                Me.HistLanc_vhist = objVendaHistInfo.HistLanc_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.HistLancRec_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.HistLancRec_vhist)
            Else
                Me.HistLancRec_vhist = objVendaHistInfo.HistLancRec_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.HistLancJurosCorrecao_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.HistLancJurosCorrecao_vhist)
            Else
                Me.HistLancJurosCorrecao_vhist = objVendaHistInfo.HistLancJurosCorrecao_vhist
            End If

            ' A run of unconditional assignments. Every one of these columns is overwritten on
            ' both new and existing rows.
            Me.ZerarCorrecaoNegativa_vhist = objVendaHistInfo.ZerarCorrecaoNegativa_vhist
            Me.JuroAtrasoMensal_vhist = objVendaHistInfo.JuroAtrasoMensal_vhist
            Me.CorrecaoCrescente_vhist = objVendaHistInfo.CorrecaoCrescente_vhist
            Me.SPEDPisCofins_vhist = objVendaHistInfo.SPEDPisCofins_vhist
            Me.CorrecaoAtrasoPerson_vhist = objVendaHistInfo.CorrecaoAtrasoPerson_vhist

            ' ContratoCEF_vhist keeps the null-checked pattern, so a missing value clears any
            ' value an existing row had.
            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ContratoCEF_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ContratoCEF_vhist)
            Else
                Me.ContratoCEF_vhist = objVendaHistInfo.ContratoCEF_vhist
            End If

            ' The Baixa and Cessao provision amounts are copied directly, and their Cap*
            ' counterparts just below are null-checked, the same pairing as the earlier provision
            ' columns.
            Me.Atividade_vhist = objVendaHistInfo.Atividade_vhist
            Me.ValProvisaoCurtoBaixa_vhist = objVendaHistInfo.ValProvisaoCurtoBaixa_vhist
            Me.ValProvisaoLongoBaixa_vhist = objVendaHistInfo.ValProvisaoLongoBaixa_vhist
            Me.ValProvisaoCurtoCessao_vhist = objVendaHistInfo.ValProvisaoCurtoCessao_vhist
            Me.ValProvisaoLongoCessao_vhist = objVendaHistInfo.ValProvisaoLongoCessao_vhist

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.CapProvisaoCurtoBaixa_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.CapProvisaoCurtoBaixa_vhist)
            Else
                Me.CapProvisaoCurtoBaixa_vhist = objVendaHistInfo.CapProvisaoCurtoBaixa_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.CapProvisaoLongoBaixa_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.CapProvisaoLongoBaixa_vhist)
            Else
                Me.CapProvisaoLongoBaixa_vhist = objVendaHistInfo.CapProvisaoLongoBaixa_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.HistLancBaixaProvisao_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.HistLancBaixaProvisao_vhist)
            Else
                Me.HistLancBaixaProvisao_vhist = objVendaHistInfo.HistLancBaixaProvisao_vhist
            End If

            ' These five columns are copied without a null check and always overwrite the row.
            Me.Validador_vhist = objVendaHistInfo.Validador_vhist
            Me.JurosAnual_vhist = objVendaHistInfo.JurosAnual_vhist
            Me.PeriodoMesJuros_vhist = objVendaHistInfo.PeriodoMesJuros_vhist
            Me.ValPrestServico_vhist = objVendaHistInfo.ValPrestServico_vhist
            Me.AnteciparCorrecaoProxPer_vhist = objVendaHistInfo.AnteciparCorrecaoProxPer_vhist

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValDescontoReneg_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValDescontoReneg_vhist)
            Else
                Me.ValDescontoReneg_vhist = objVendaHistInfo.ValDescontoReneg_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValAcrescimoReneg_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValAcrescimoReneg_vhist)
            Else
                Me.ValAcrescimoReneg_vhist = objVendaHistInfo.ValAcrescimoReneg_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.ValRenegociado_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.ValRenegociado_vhist)
            Else
                Me.ValRenegociado_vhist = objVendaHistInfo.ValRenegociado_vhist
            End If

            ' The renegotiation values above and PendenteValidarAlcada_vhist all follow the
            ' null-checked pattern.
            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.PendenteValidarAlcada_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.PendenteValidarAlcada_vhist)
            Else
                Me.PendenteValidarAlcada_vhist = objVendaHistInfo.PendenteValidarAlcada_vhist
            End If

            ' RET_vhist is always copied, while NumRet_vhist and NumCsf_vhist below stay null when
            ' the source has no value.
            Me.RET_vhist = objVendaHistInfo.RET_vhist

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.NumRet_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.NumRet_vhist)
            Else
                Me.NumRet_vhist = objVendaHistInfo.NumRet_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.NumCsf_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.NumCsf_vhist)
            Else
                Me.NumCsf_vhist = objVendaHistInfo.NumCsf_vhist
            End If

            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.UtilizarDescUltimaParc_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.UtilizarDescUltimaParc_vhist)
            Else
                Me.UtilizarDescUltimaParc_vhist = objVendaHistInfo.UtilizarDescUltimaParc_vhist
            End If

            ' This is the last column set. After it the current row holds the full info object,
            ' but only the base's own save path writes it to the database.
            If objVendaHistInfo.IsColumnNull(objVendaHistInfo.ColumnNames.DataAssinaturaCessao_vhist) Then
                MyBase.SetColumnNull(objVendaHistInfo.ColumnNames.DataAssinaturaCessao_vhist)
            Else
                Me.DataAssinaturaCessao_vhist = objVendaHistInfo.DataAssinaturaCessao_vhist
            End If

        Catch

            ' The bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try

    End Sub
#End Region

#Region "Insert..."
    'Insere um novo registro
    Public Overloads Sub Insert(ByVal objVendaHistInfo As VendaHistInfo)
        ' Insert works with the info object directly and does not touch the current row the way
        ' AddNew does.
        Try
            'Valida os dados recebidos
            ValidaDados(objVendaHistInfo)
            ' Runs only if ValidaDados returned normally; the base then inserts the whole info
            ' object.
            MyBase.Insert(objVendaHistInfo)
        Catch

            Throw
        End Try
    End Sub

#End Region

#Region "Alter..."

    'Altera os dados de um registro
    Public Overloads Sub Alter(ByVal objVendaHistInfo As VendaHistInfo)
        ' Alter has the same shape as Insert: ValidaDados must return before the base receives the
        ' object.
        Try
            'Valida os dados recebidos...
            ValidaDados(objVendaHistInfo)
            ' The base Alter gets the complete info object, so every column it writes comes from
            ' that object.
            MyBase.Alter(objVendaHistInfo)
        Catch

            Throw
        End Try
    End Sub
#End Region

#Region "Delete..."

    ''' <summary>
    ''' Convenience overload taking the four key values; the types Short, Integer, Integer and
    ''' String match the key properties of VendaHistInfo.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_vhist As Short, ByVal NumVend_vhist As Integer, ByVal Num_vhist As Integer, ByVal Obra_vhist As String)
        ' The Try only rethrows, so a failed ValidaDELETE, base delete or rowset update reaches
        ' the caller as it was raised.
        Try
            'Valida os dados recebidos...
            ValidaDELETE(Empresa_vhist, NumVend_vhist, Num_vhist, Obra_vhist)

            ' Only the four key properties are set on this object. Every other property keeps its
            ' default, which is enough because the object overload reads only the keys.
            Dim objInfo As New VendaHistInfo

            objInfo.Empresa_vhist = Empresa_vhist
            objInfo.Obra_vhist = Obra_vhist
            objInfo.NumVend_vhist = NumVend_vhist
            objInfo.Num_vhist = Num_vhist

            ' Delegates to the object overload, which calls ValidaDELETE again on the same four
            ' values before deleting.
            Me.Delete(objInfo)


        Catch

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Faz uma solicitação para excluir um registro do banco de dados.
    ''' <para>Nada Ocorre se a chave primária não corresponder a qualquer registro.</para>
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVendaHistInfo As VendaHistInfo)
        Dim aux As New VendaHist
        Try
            'Valida os dados recebidos...
            ValidaDELETE(objVendaHistInfo.Empresa_vhist, objVendaHistInfo.NumVend_vhist, objVendaHistInfo.Num_vhist, objVendaHistInfo.Obra_vhist)

            ' The database delete goes through the base first. The steps below only tidy up the
            ' rows held in memory.
            MyBase.Delete(objVendaHistInfo)

            ' With no rows loaded there is nothing to remove locally. Returning here also skips
            ' saving and restoring the position and filter.
            If MyBase.RowCount = 0 Then
                Exit Sub
            End If

            'primary key:
            MyBase.ArmazenarPosicaoEFiltro()
            ' A new key-only object is used for the search instead of the caller's, so
            ' FindByPrimaryKey sees exactly the four key values.
            Dim parametros As New VendaHistInfo

            parametros.Empresa_vhist = objVendaHistInfo.Empresa_vhist
            parametros.Obra_vhist = objVendaHistInfo.Obra_vhist
            parametros.NumVend_vhist = objVendaHistInfo.NumVend_vhist
            parametros.Num_vhist = objVendaHistInfo.Num_vhist


            ' FindByPrimaryKey moves the current row. That is why the position and filter were
            ' stored just before and are restored after the removal.
            MyBase.FindByPrimaryKey(parametros)


            ' EOF means the deleted key was not among the loaded rows, so the in-memory rows are
            ' left as they are.
            If Not DefaultView.EOF Then
                ' Removes only the current row, which is the one the search found; adAffectCurrent
                ' keeps every other loaded row untouched.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                ' Accepts the pending change for that same row only, so the removal in memory is
                ' not left waiting as an unsaved change.
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            ' Puts the caller's previous position and filter back. Without this, the caller would
            ' be left wherever the search stopped.
            MyBase.RestaurarPosicaoFiltro()

        Catch

            ' Rethrows unchanged. If the failure happens after the position was stored,
            ' RestaurarPosicaoFiltro is skipped and the position stays where the search left it.
            Throw
        End Try

    End Sub
#End Region

#End Region

#End Region


End Class
