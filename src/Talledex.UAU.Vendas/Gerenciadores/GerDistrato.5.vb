' Restores a sale's current record from one row of its history snapshot. AtualizarVendaRecebida
' reads the recordset's current row and copies each filled column into a new VendasRecebidasInfo.
' It then asks ExisteContasAReceberNoHistorico whether receivables remain, which decides between
' the Normal and Quitada statuses, and hands the Info to Alter through the
' Repositorio._VendasRecebidas interface. Nothing is kept between calls, because the repository
' and the Info are both created anew each time. The method never moves the recordset, so the
' caller must position it on the snapshot row before calling.
Namespace Gerenciadores
    Partial Public Class GerDistrato

#Region "Métodos privados"


        ''' <summary>
        ''' Rebuilds the sale's current record from one history snapshot row and writes it with a
        ''' single Alter at the end. Every column read below must be present in the recordset, since
        ''' ADODB raises an error when Fields is asked for a name it does not hold. statusVenda is
        ''' not read: the status is always worked out from the receivables check further down.
        ''' </summary>
        Private Sub AtualizarVendaRecebida(vendaDoHistorico As DAL.UAUrecordset, statusVenda As Short)
            ' Created before the Try and used only for the final Alter. A new instance per call
            ' means no repository state carries over from one sale to the next. If this
            ' constructor fails, the exception leaves the method directly, which looks the same to
            ' the caller as the rethrow below.
            Dim vendaRecebida As New Repositorio.VendasRecebidas
            ' Starts empty, so any property whose history column is DBNull keeps the default a new
            ' VendasRecebidasInfo gives it, not the value the sale held before the cancellation.
            Dim vendaRecebidaInfo As New Repositorio.VendasRecebidasInfo
            ' The Try covers the whole mapping and the write. Alter is the last statement, so an
            ' error in any column read means this method has written nothing. An error inside
            ' Alter reaches the caller unchanged, and no cleanup runs here.
            Try
                ' Each column is copied only when it is not DBNull. This keeps DBNull.Value out of
                ' the Info properties, where it would fail conversion for typed members and would
                ' otherwise look like a real value to Alter.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Empresa_vhist").Value) Then
                    vendaRecebidaInfo.Empresa_vrec = vendaDoHistorico.Fields("Empresa_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Num_vhist").Value) Then
                    vendaRecebidaInfo.Num_VRec = vendaDoHistorico.Fields("NumVend_vhist").Value
                End If

                ' Obra_vhist is one of the four snapshot keys passed to
                ' ExisteContasAReceberNoHistorico below, along with Empresa_vhist, NumVend_vhist
                ' and Num_vhist. Those keys reach the status check straight from Fields, whether
                ' or not the copy here ran.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Obra_vhist").Value) Then
                    vendaRecebidaInfo.Obra_VRec = vendaDoHistorico.Fields("Obra_vhist").Value
                End If

                ' DBNull.Value.Equals is true only for DBNull itself. A field value of Nothing
                ' would not match, so it would pass this test and be assigned.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Contrato_vhist").Value) Then
                    vendaRecebidaInfo.Contrato_VRec = vendaDoHistorico.Fields("Contrato_vhist").Value
                End If

                ' Seller and client are restored exactly as stored in the snapshot. Nothing here
                ' checks them before Alter receives them.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Vendedor_vhist").Value) Then
                    vendaRecebidaInfo.Vendedor_VRec = vendaDoHistorico.Fields("Vendedor_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Cliente_vhist").Value) Then
                    vendaRecebidaInfo.Cliente_VRec = vendaDoHistorico.Fields("Cliente_vhist").Value
                End If

                ' ValorTot, Juros and Multa are copied as stored, not recomputed, so the restored
                ' amounts are exactly those of the snapshot row. A DBNull in any one of them
                ' leaves only that property at its Info default, and the others still take their
                ' snapshot values.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValorTot_vhist").Value) Then
                    vendaRecebidaInfo.ValorTot_VRec = vendaDoHistorico.Fields("ValorTot_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Juros_vhist").Value) Then
                    vendaRecebidaInfo.Juros_VRec = vendaDoHistorico.Fields("Juros_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Multa_vhist").Value) Then
                    vendaRecebidaInfo.Multa_VRec = vendaDoHistorico.Fields("Multa_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValDesconto_vhist").Value) Then
                    ' History and current column names do not always match one to one, for example
                    ' ValDesconto_vhist to Desconto_VRec and DataVen_vhist to Data_VRec. Keep each
                    ' pair as written when adding or renaming columns.
                    vendaRecebidaInfo.Desconto_VRec = vendaDoHistorico.Fields("ValDesconto_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("UsrCad_vhist").Value) Then
                    ' User_VRec is written again from UsrCadVen_vhist further down. When both
                    ' columns are filled, the later one wins, so this value only survives when
                    ' UsrCadVen_vhist is DBNull.
                    vendaRecebidaInfo.User_VRec = vendaDoHistorico.Fields("UsrCad_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("IntExt_vhist").Value) Then
                    vendaRecebidaInfo.IntExt_VRec = vendaDoHistorico.Fields("IntExt_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataVen_vhist").Value) Then
                    vendaRecebidaInfo.Data_VRec = vendaDoHistorico.Fields("DataVen_vhist").Value
                End If

                ' The status is never restored from the snapshot. It is recalculated: receivables
                ' still in the history keep the sale Normal, and none means Quitada. The keys are
                ' read straight from the snapshot row without the DBNull guard used elsewhere. IIf
                ' evaluates both enum arguments and returns Object, which is converted to the
                ' Status_VRec type on assignment.
                vendaRecebidaInfo.Status_VRec = IIf(ExisteContasAReceberNoHistorico(vendaDoHistorico.Fields("Empresa_vhist").Value, vendaDoHistorico.Fields("Obra_vhist").Value, vendaDoHistorico.Fields("NumVend_vhist").Value, vendaDoHistorico.Fields("Num_vhist").Value), Enumeradores.EnumeradoresVenda.StatusDaVenda.Normal, Enumeradores.EnumeradoresVenda.StatusDaVenda.Quitada)

                ' The user tied to the status comes from the snapshot, even though the status
                ' itself was just recalculated. The two can therefore reflect different moments.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("UsrStatus_vhist").Value) Then
                    vendaRecebidaInfo.UserStatus_VRec = vendaDoHistorico.Fields("UsrStatus_vhist").Value
                End If

                ' ValAcrescimo_vhist feeds Acrescimo_VRec, another pair whose names differ because
                ' the Val prefix is dropped on the current side. Further pairs below are
                ' ValCorretagem_vhist to VlrCorretagem_VRec, DataCadVen_vhist to DataCad_Vrec and
                ' UsrCadVen_vhist to User_VRec.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValAcrescimo_vhist").Value) Then
                    vendaRecebidaInfo.Acrescimo_VRec = vendaDoHistorico.Fields("ValAcrescimo_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("PlanoIndexador_vhist").Value) Then
                    vendaRecebidaInfo.PlanoIndexador_VRec = vendaDoHistorico.Fields("PlanoIndexador_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("JurContrato_vhist").Value) Then
                    vendaRecebidaInfo.JurContrato_VRec = vendaDoHistorico.Fields("JurContrato_vhist").Value
                End If

                ' Adiantamento is copied as stored. No other amount in the Info is compared with
                ' it here.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Adiantamento_vhist").Value) Then
                    vendaRecebidaInfo.Adiantamento_VRec = vendaDoHistorico.Fields("Adiantamento_vhist").Value
                End If

                ' StatusEscritura and StatusCobranca are restored as the snapshot holds them,
                ' unlike Status_VRec above, which is recalculated. A restored sale can therefore
                ' carry a recomputed main status next to these two snapshot statuses.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("StatusEscritura_vhist").Value) Then
                    vendaRecebidaInfo.StatusEscritura_VRec = vendaDoHistorico.Fields("StatusEscritura_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("StatusCobranca_vhist").Value) Then
                    vendaRecebidaInfo.StatusCobranca_VRec = vendaDoHistorico.Fields("StatusCobranca_vhist").Value
                End If

                ' The brokerage amount and the amount to release to the broker are separate
                ' columns, each with its own test. One can come from the snapshot while the other
                ' stays at its Info default.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValCorretagem_vhist").Value) Then
                    vendaRecebidaInfo.VlrCorretagem_VRec = vendaDoHistorico.Fields("ValCorretagem_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValLiberarCorretor_vhist").Value) Then
                    vendaRecebidaInfo.VlrLiberarCorretor_VRec = vendaDoHistorico.Fields("ValLiberarCorretor_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ReajusteAnual_vhist").Value) Then
                    vendaRecebidaInfo.ReajusteAnual_VRec = vendaDoHistorico.Fields("ReajusteAnual_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("GerarResiduo_vhist").Value) Then
                    vendaRecebidaInfo.GerarResiduo_VRec = vendaDoHistorico.Fields("GerarResiduo_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CarenciaAtraso_vhist").Value) Then
                    vendaRecebidaInfo.CarenciaAtraso_VRec = vendaDoHistorico.Fields("CarenciaAtraso_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("RetroagirIdx_vhist").Value) Then
                    vendaRecebidaInfo.RetroagirIdx_VRec = vendaDoHistorico.Fields("RetroagirIdx_vhist").Value
                End If

                ' The property suffix is spelled _VRec, _Vrec and _vrec across these assignments.
                ' Visual Basic identifiers are not case-sensitive, so the case of the suffix does
                ' not change which property is set.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataBaseResiduo_vhist").Value) Then
                    vendaRecebidaInfo.DataBaseResiduo_Vrec = vendaDoHistorico.Fields("DataBaseResiduo_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CorrecaoAtr_vhist").Value) Then
                    vendaRecebidaInfo.CorrecaoAtr_VRec = vendaDoHistorico.Fields("CorrecaoAtr_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CorrecaoProRata_vhist").Value) Then
                    vendaRecebidaInfo.CorrecaoProRata_VRec = vendaDoHistorico.Fields("CorrecaoProRata_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Anexos_vhist").Value) Then
                    vendaRecebidaInfo.Anexos_Vrec = vendaDoHistorico.Fields("Anexos_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataCessao_vhist").Value) Then
                    vendaRecebidaInfo.DataCessao_Vrec = vendaDoHistorico.Fields("DataCessao_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataCancel_vhist").Value) Then
                    ' The cancellation date is copied like any other column when filled. Clearing
                    ' it depends on the snapshot holding DBNull here together with how Alter
                    ' treats an unset property.
                    vendaRecebidaInfo.DataCancel_Vrec = vendaDoHistorico.Fields("DataCancel_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CodDvg_vhist").Value) Then
                    vendaRecebidaInfo.CodDvg_Vrec = vendaDoHistorico.Fields("CodDvg_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("NumFin_vhist").Value) Then
                    vendaRecebidaInfo.NumFin_Vrec = vendaDoHistorico.Fields("NumFin_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("AniversarioContr_vhist").Value) Then
                    ' Each of the remaining blocks follows the same rule: a filled history column
                    ' overwrites the Info default, and a DBNull column leaves it untouched.
                    vendaRecebidaInfo.AniversarioContr_Vrec = vendaDoHistorico.Fields("AniversarioContr_vhist").Value
                End If
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CobrarTaxaBol_vhist").Value) Then
                    vendaRecebidaInfo.CobrarTaxaBol_Vrec = vendaDoHistorico.Fields("CobrarTaxaBol_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataCadVen_vhist").Value) Then
                    vendaRecebidaInfo.DataCad_Vrec = vendaDoHistorico.Fields("DataCadVen_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("AlmoxCentral_vhist").Value) Then
                    vendaRecebidaInfo.AlmoxCentral_Vrec = vendaDoHistorico.Fields("AlmoxCentral_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ObraFiscal_vhist").Value) Then
                    vendaRecebidaInfo.ObraFiscal_Vrec = vendaDoHistorico.Fields("ObraFiscal_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("TipoVenda_vhist").Value) Then
                    vendaRecebidaInfo.TipoVenda_VRec = vendaDoHistorico.Fields("TipoVenda_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DiaRepasse_vhist").Value) Then
                    vendaRecebidaInfo.DiaRepasse_VRec = vendaDoHistorico.Fields("DiaRepasse_vhist").Value
                End If

                ' The short and long provision values, and the Cap pair after them, are restored
                ' one at a time. Example: if ValProvisaoCurto_vhist holds 100 and
                ' ValProvisaoLongo_vhist holds DBNull, ValProvisaoCurto_Vrec becomes 100 and
                ' ValProvisaoLongo_VRec keeps its Info default. Nothing forces the pair to agree.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValProvisaoCurto_vhist").Value) Then
                    vendaRecebidaInfo.ValProvisaoCurto_Vrec = vendaDoHistorico.Fields("ValProvisaoCurto_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValProvisaoLongo_vhist").Value) Then
                    vendaRecebidaInfo.ValProvisaoLongo_VRec = vendaDoHistorico.Fields("ValProvisaoLongo_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CapProvisaoCurto_vhist").Value) Then
                    vendaRecebidaInfo.CapProvisaoCurto_Vrec = vendaDoHistorico.Fields("CapProvisaoCurto_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CapProvisaoLongo_vhist").Value) Then
                    vendaRecebidaInfo.CapProvisaoLongo_Vrec = vendaDoHistorico.Fields("CapProvisaoLongo_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CarenciaAtrasoCorrecao_vhist").Value) Then
                    vendaRecebidaInfo.CarenciaAtrasoCorrecao_Vrec = vendaDoHistorico.Fields("CarenciaAtrasoCorrecao_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("AntecipaCorrecao_vhist").Value) Then
                    vendaRecebidaInfo.AntecipaCorrecao_Vrec = vendaDoHistorico.Fields("AntecipaCorrecao_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CobrarJurosRecPosChave_vhist").Value) Then
                    vendaRecebidaInfo.CobrarJurosRecPosChave_Vrec = vendaDoHistorico.Fields("CobrarJurosRecPosChave_vhist").Value
                End If

                ' The contract start and end dates are copied independently and never compared
                ' here, so whatever order the snapshot holds is what Alter receives.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataIniContrato_vhist").Value) Then
                    vendaRecebidaInfo.DataIniContrato_Vrec = vendaDoHistorico.Fields("DataIniContrato_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataFimContrato_vhist").Value) Then
                    vendaRecebidaInfo.DataFimContrato_Vrec = vendaDoHistorico.Fields("DataFimContrato_vhist").Value
                End If

                ' The guarantee group, from TipoFianca_vhist through ValFianca_vhist, is six
                ' separate columns with no rule tying them together here. A snapshot with a type
                ' but no value restores TipoFianca_vrec and leaves ValFianca_vrec at its default.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("TipoFianca_vhist").Value) Then
                    vendaRecebidaInfo.TipoFianca_vrec = vendaDoHistorico.Fields("TipoFianca_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Txt1Fianca_vhist").Value) Then
                    vendaRecebidaInfo.Txt1Fianca_vrec = vendaDoHistorico.Fields("Txt1Fianca_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Txt2Fianca_vhist").Value) Then
                    vendaRecebidaInfo.Txt2Fianca_vrec = vendaDoHistorico.Fields("Txt2Fianca_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Txt3Fianca_vhist").Value) Then
                    vendaRecebidaInfo.Txt3Fianca_vrec = vendaDoHistorico.Fields("Txt3Fianca_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataFianca_vhist").Value) Then
                    vendaRecebidaInfo.DataFianca_vrec = vendaDoHistorico.Fields("DataFianca_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValFianca_vhist").Value) Then
                    vendaRecebidaInfo.ValFianca_vrec = vendaDoHistorico.Fields("ValFianca_vhist").Value
                End If

                ' The four fire insurance columns follow the same per-column rule. For example, a
                ' DBNull due date leaves DataVencSegIncendio_vrec at the Info default even when
                ' the policy number is restored.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("NomeSegIncendio_vhist").Value) Then
                    vendaRecebidaInfo.NomeSegIncendio_vrec = vendaDoHistorico.Fields("NomeSegIncendio_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ApoliceSegIncendio_vhist").Value) Then
                    vendaRecebidaInfo.ApoliceSegIncendio_vrec = vendaDoHistorico.Fields("ApoliceSegIncendio_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValSegIncendio_vhist").Value) Then
                    vendaRecebidaInfo.ValSegIncendio_vrec = vendaDoHistorico.Fields("ValSegIncendio_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("DataVencSegIncendio_vhist").Value) Then
                    vendaRecebidaInfo.DataVencSegIncendio_vrec = vendaDoHistorico.Fields("DataVencSegIncendio_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("MultaFracionada_vhist").Value) Then
                    vendaRecebidaInfo.MultaFracionada_Vrec = vendaDoHistorico.Fields("MultaFracionada_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("AntecipaJurosLinear_vhist").Value) Then
                    vendaRecebidaInfo.AntecipaJurosLinear_vrec = vendaDoHistorico.Fields("AntecipaJurosLinear_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValDescontoImposto_vhist").Value) Then
                    vendaRecebidaInfo.ValDescontoImposto_vrec = vendaDoHistorico.Fields("ValDescontoImposto_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("PeriodoMesReajuste_vhist").Value) Then
                    vendaRecebidaInfo.PeriodoMesReajuste_vrec = vendaDoHistorico.Fields("PeriodoMesReajuste_vhist").Value
                End If

                ' HistLanc, HistLancRec and HistLancJurosCorrecao are restored separately.
                ' HistLancBaixaProvisao further down has its own test and is not tied to these
                ' three.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("HistLanc_vhist").Value) Then
                    vendaRecebidaInfo.HistLanc_vrec = vendaDoHistorico.Fields("HistLanc_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("HistLancRec_vhist").Value) Then
                    vendaRecebidaInfo.HistLancRec_vrec = vendaDoHistorico.Fields("HistLancRec_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("HistLancJurosCorrecao_vhist").Value) Then
                    vendaRecebidaInfo.HistLancJurosCorrecao_vrec = vendaDoHistorico.Fields("HistLancJurosCorrecao_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ZerarCorrecaoNegativa_vhist").Value) Then
                    vendaRecebidaInfo.ZerarCorrecaoNegativa_vrec = vendaDoHistorico.Fields("ZerarCorrecaoNegativa_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("JuroAtrasoMensal_vhist").Value) Then
                    vendaRecebidaInfo.JuroAtrasoMensal_vrec = vendaDoHistorico.Fields("JuroAtrasoMensal_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CorrecaoCrescente_vhist").Value) Then
                    vendaRecebidaInfo.CorrecaoCrescente_VRec = vendaDoHistorico.Fields("CorrecaoCrescente_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("SPEDPisCofins_vhist").Value) Then
                    vendaRecebidaInfo.SPEDPisCofins_vrec = vendaDoHistorico.Fields("SPEDPisCofins_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CorrecaoAtrasoPerson_vhist").Value) Then
                    vendaRecebidaInfo.CorrecaoAtrasoPerson_vrec = vendaDoHistorico.Fields("CorrecaoAtrasoPerson_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ContratoCEF_vhist").Value) Then
                    vendaRecebidaInfo.ContratoCEF_vrec = vendaDoHistorico.Fields("ContratoCEF_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Atividade_vhist").Value) Then
                    vendaRecebidaInfo.Atividade_vrec = vendaDoHistorico.Fields("Atividade_vhist").Value
                End If

                ' The Baixa and Cessao provision columns mirror the ValProvisao and CapProvisao
                ' pairs above but come from different snapshot columns. Restoring one set
                ' therefore never fills the other.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValProvisaoCurtoBaixa_vhist").Value) Then
                    vendaRecebidaInfo.ValProvisaoCurtoBaixa_vrec = vendaDoHistorico.Fields("ValProvisaoCurtoBaixa_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValProvisaoLongoBaixa_vhist").Value) Then
                    vendaRecebidaInfo.ValProvisaoLongoBaixa_vrec = vendaDoHistorico.Fields("ValProvisaoLongoBaixa_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValProvisaoCurtoCessao_vhist").Value) Then
                    vendaRecebidaInfo.ValProvisaoCurtoCessao_vrec = vendaDoHistorico.Fields("ValProvisaoCurtoCessao_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValProvisaoLongoCessao_vhist").Value) Then
                    vendaRecebidaInfo.ValProvisaoLongoCessao_vrec = vendaDoHistorico.Fields("ValProvisaoLongoCessao_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CapProvisaoCurtoBaixa_vhist").Value) Then
                    vendaRecebidaInfo.CapProvisaoCurtoBaixa_vrec = vendaDoHistorico.Fields("CapProvisaoCurtoBaixa_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("CapProvisaoLongoBaixa_vhist").Value) Then
                    vendaRecebidaInfo.CapProvisaoLongoBaixa_vrec = vendaDoHistorico.Fields("CapProvisaoLongoBaixa_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("HistLancBaixaProvisao_vhist").Value) Then
                    vendaRecebidaInfo.HistLancBaixaProvisao_vrec = vendaDoHistorico.Fields("HistLancBaixaProvisao_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("Validador_vhist").Value) Then
                    vendaRecebidaInfo.Validador_vrec = vendaDoHistorico.Fields("Validador_vhist").Value
                End If

                ' JurosAnual and PeriodoMesJuros, like JuroAtrasoMensal and PeriodoMesReajuste
                ' above, are plain copies. No range check applies to rates or periods, so a zero
                ' or negative stored value reaches Alter unchanged.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("JurosAnual_vhist").Value) Then
                    vendaRecebidaInfo.JurosAnual_vrec = vendaDoHistorico.Fields("JurosAnual_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("PeriodoMesJuros_vhist").Value) Then
                    vendaRecebidaInfo.PeriodoMesJuros_vrec = vendaDoHistorico.Fields("PeriodoMesJuros_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("ValPrestServico_vhist").Value) Then
                    vendaRecebidaInfo.ValPrestServico_vrec = vendaDoHistorico.Fields("ValPrestServico_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("AnteciparCorrecaoProxPer_vhist").Value) Then
                    vendaRecebidaInfo.AnteciparCorrecaoProxPer_vrec = vendaDoHistorico.Fields("AnteciparCorrecaoProxPer_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("UsrCadVen_vhist").Value) Then
                    ' Placed after the UsrCad_vhist copy on purpose. When filled, this column
                    ' takes precedence for User_VRec, and moving it above that block would reverse
                    ' the precedence.
                    vendaRecebidaInfo.User_VRec = vendaDoHistorico.Fields("UsrCadVen_vhist").Value
                End If

                ' RET_vhist and NumRet_vhist are tested separately. RET_vrec can be restored while
                ' NumRet_vrec keeps its default, or the other way round.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("RET_vhist").Value) Then
                    vendaRecebidaInfo.RET_vrec = vendaDoHistorico.Fields("RET_vhist").Value
                End If

                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("NumRet_vhist").Value) Then
                    vendaRecebidaInfo.NumRet_vrec = vendaDoHistorico.Fields("NumRet_vhist").Value
                End If

                ' This is the last column copied before the write. Any new column must be assigned
                ' above the Alter call below, because the Info is handed over there and later
                ' assignments would not be saved.
                If Not DBNull.Value.Equals(vendaDoHistorico.Fields("UtilizarDescUltimaParc_vhist").Value) Then
                    vendaRecebidaInfo.UtilizarDescUltimaParc_vrec = vendaDoHistorico.Fields("UtilizarDescUltimaParc_vhist").Value
                End If

                ' The only write to the database. Nothing is saved if any Fields read above raises
                ' an error. The cast throws InvalidCastException if VendasRecebidas does not
                ' implement Repositorio._VendasRecebidas.
                DirectCast(vendaRecebida, Repositorio._VendasRecebidas).Alter(vendaRecebidaInfo)
            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace, so the caller
                ' sees where the read or the Alter failed.
                Throw
            End Try
        End Sub

#End Region

    End Class
End Namespace
