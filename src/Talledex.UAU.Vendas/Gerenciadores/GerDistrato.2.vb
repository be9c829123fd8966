' Restores a sale from its history record for the distrato manager: the stored history row is
' copied into a Repositorio.VendasInfo object and inserted as a sale through Repositorio.Vendas.
' The method reads the recordset exposed by VendaHist.DefaultView and maps each history column
' (suffix _vhist) to the matching sale property (suffix _Ven or _ven). It skips columns holding
' DBNull. The sale status is not copied; it is derived from whether receivables still exist in
' history for that sale. Option Strict Off lets the Object values of recordset fields be assigned
' to typed properties, with conversions resolved at run time.
Option Strict Off
Option Explicit On


Imports Talledex.UAU.Cobranca.Services.Servico
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores
Imports RP = Talledex.UAU.RegistroRecebiveis.DataAccessObjects

Namespace Gerenciadores
	
Partial Public Class GerDistrato

#Region "Métodos Privados"


    ''' <summary>
    ''' Takes a VendaHist that must already hold the history rows to restore. Only the current row
    ''' of its DefaultView is read, since nothing moves the cursor. That row becomes one new sale
    ''' through Insert. When RowCount is zero nothing is read or written and the method returns
    ''' normally.
    ''' </summary>
    Private Sub RestaurarVendaDoHistorico(ByVal controladoraVendaHist As VendaHist)
        ' This instance is replaced by DefaultView before any field is read.
        Dim rsVendaHist As New DAL.UAUrecordset
        ' Used only for the final Insert, after infoVendas is fully populated.
        Dim controladoraVendas As New Repositorio.Vendas

        ' Each property whose history column is DBNull keeps the value VendasInfo starts with,
        ' because the guarded assignments below leave it untouched.
        Dim infoVendas As New Repositorio.VendasInfo

        Try
            ' Guards every field access below, so an empty history never reaches Fields() or
            ' Insert.
            If controladoraVendaHist.RowCount > 0 Then
                rsVendaHist = controladoraVendaHist.DefaultView
                ' Every copy in this block uses the same pattern: test the column for DBNull and
                ' assign only when a value is present, so DBNull is never handed to a typed
                ' property. Empresa_vhist, Obra_vhist and NumVend_vhist are the same three columns
                ' later passed, unguarded, to the receivables check.
                If Not IsDBNull(rsVendaHist.Fields("Empresa_vhist").Value) Then infoVendas.Empresa_ven = rsVendaHist.Fields("Empresa_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Obra_vhist").Value) Then infoVendas.Obra_Ven = rsVendaHist.Fields("Obra_vhist").Value
                ' The history column NumVend_vhist feeds Num_Ven. The separate history column
                ' Num_vhist is not copied to the sale; it is used only as the fourth argument of
                ' the receivables check below.
                If Not IsDBNull(rsVendaHist.Fields("NumVend_vhist").Value) Then infoVendas.Num_Ven = rsVendaHist.Fields("NumVend_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Contrato_vhist").Value) Then infoVendas.Contrato_Ven = rsVendaHist.Fields("Contrato_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Vendedor_vhist").Value) Then infoVendas.Vendedor_Ven = rsVendaHist.Fields("Vendedor_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Cliente_vhist").Value) Then infoVendas.Cliente_Ven = rsVendaHist.Fields("Cliente_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValorTot_vhist").Value) Then infoVendas.ValorTot_Ven = rsVendaHist.Fields("ValorTot_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Juros_vhist").Value) Then infoVendas.Juros_Ven = rsVendaHist.Fields("Juros_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Multa_vhist").Value) Then infoVendas.Multa_Ven = rsVendaHist.Fields("Multa_vhist").Value
                ' Column and property stems differ here and in several later lines (ValDesconto to
                ' Desconto, UsrCadVen to User, DataVen to Data, DataCadVen to DataCad,
                ' ValCorretagem to VlrCorretagem), so matching by name alone does not find the
                ' pair.
                If Not IsDBNull(rsVendaHist.Fields("ValDesconto_vhist").Value) Then infoVendas.Desconto_Ven = rsVendaHist.Fields("ValDesconto_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("UsrCadVen_vhist").Value) Then infoVendas.User_Ven = rsVendaHist.Fields("UsrCadVen_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("IntExt_vhist").Value) Then infoVendas.IntExt_Ven = rsVendaHist.Fields("IntExt_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("DataVen_vhist").Value) Then infoVendas.Data_Ven = rsVendaHist.Fields("DataVen_vhist").Value
                ' Unlike the copied fields, the status is always assigned and its inputs are not
                ' checked for DBNull. If ExisteContasAReceberNoHistorico returns True, receivables
                ' remain in history for that company, obra, sale and history number, and the
                ' status is Normal. If it returns False, the status is Quitada. For example, a
                ' sale whose history still lists open installments is restored as Normal. IIf
                ' evaluates both arms, which here are only enum constants, and returns Object,
                ' which is converted at run time.
                infoVendas.Status_Ven = IIf(ExisteContasAReceberNoHistorico(
                    rsVendaHist.Fields("Empresa_vhist").Value,
                    rsVendaHist.Fields("Obra_vhist").Value,
                    rsVendaHist.Fields("NumVend_vhist").Value,
                    rsVendaHist.Fields("Num_vhist").Value),
                    EnumeradoresVenda.StatusDaVenda.Normal,
                    EnumeradoresVenda.StatusDaVenda.Quitada)
                ' The user recorded against the status is copied from history as stored, even
                ' though the status value itself was recomputed above.
                If Not IsDBNull(rsVendaHist.Fields("UsrStatus_vhist").Value) Then infoVendas.UserStatus_Ven = rsVendaHist.Fields("UsrStatus_vhist").Value
                ' ValAcrescimo_vhist maps to Acrescimo_Ven, another pair whose stems differ.
                If Not IsDBNull(rsVendaHist.Fields("ValAcrescimo_vhist").Value) Then infoVendas.Acrescimo_Ven = rsVendaHist.Fields("ValAcrescimo_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("PlanoIndexador_vhist").Value) Then infoVendas.PlanoIndexador_Ven = rsVendaHist.Fields("PlanoIndexador_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("JurContrato_vhist").Value) Then infoVendas.JurContrato_ven = rsVendaHist.Fields("JurContrato_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Adiantamento_vhist").Value) Then infoVendas.Adiantamento_ven = rsVendaHist.Fields("Adiantamento_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("StatusEscritura_vhist").Value) Then infoVendas.StatusEscritura_Ven = rsVendaHist.Fields("StatusEscritura_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("StatusCobranca_vhist").Value) Then infoVendas.StatusCobranca_Ven = rsVendaHist.Fields("StatusCobranca_vhist").Value
                ' The two brokerage amounts map from Val-prefixed columns to Vlr-prefixed
                ' properties.
                If Not IsDBNull(rsVendaHist.Fields("ValCorretagem_vhist").Value) Then infoVendas.VlrCorretagem_Ven = rsVendaHist.Fields("ValCorretagem_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValLiberarCorretor_vhist").Value) Then infoVendas.VlrLiberarCorretor_Ven = rsVendaHist.Fields("ValLiberarCorretor_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ReajusteAnual_vhist").Value) Then infoVendas.ReajusteAnual_Ven = rsVendaHist.Fields("ReajusteAnual_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("GerarResiduo_vhist").Value) Then infoVendas.GerarResiduo_Ven = rsVendaHist.Fields("GerarResiduo_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CarenciaAtraso_vhist").Value) Then infoVendas.CarenciaAtraso_Ven = rsVendaHist.Fields("CarenciaAtraso_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("RetroagirIdx_vhist").Value) Then infoVendas.RetroagirIdx_Ven = rsVendaHist.Fields("RetroagirIdx_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("DataBaseResiduo_vhist").Value) Then infoVendas.DataBaseResiduo_Ven = rsVendaHist.Fields("DataBaseResiduo_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CorrecaoAtr_vhist").Value) Then infoVendas.CorrecaoAtr_Ven = rsVendaHist.Fields("CorrecaoAtr_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CorrecaoProRata_vhist").Value) Then infoVendas.CorrecaoProRata_Ven = rsVendaHist.Fields("CorrecaoProRata_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Anexos_vhist").Value) Then infoVendas.Anexos_ven = rsVendaHist.Fields("Anexos_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("DataCessao_vhist").Value) Then infoVendas.DataCessao_Ven = rsVendaHist.Fields("DataCessao_vhist").Value
                ' The cancellation date is restored exactly as stored in history. When the column
                ' is DBNull, the property keeps its initial value.
                If Not IsDBNull(rsVendaHist.Fields("DataCancel_vhist").Value) Then infoVendas.DataCancel_Ven = rsVendaHist.Fields("DataCancel_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CodDvg_vhist").Value) Then infoVendas.CodDvg_Ven = rsVendaHist.Fields("CodDvg_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("NumFin_vhist").Value) Then infoVendas.NumFin_Ven = rsVendaHist.Fields("NumFin_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("AniversarioContr_vhist").Value) Then infoVendas.AniversarioContr_Ven = rsVendaHist.Fields("AniversarioContr_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CobrarTaxaBol_vhist").Value) Then infoVendas.CobrarTaxaBol_Ven = rsVendaHist.Fields("CobrarTaxaBol_vhist").Value
                ' DataCadVen_vhist, the sale's registration date, maps to DataCad_Ven, not to a
                ' property with a DataCadVen stem.
                If Not IsDBNull(rsVendaHist.Fields("DataCadVen_vhist").Value) Then infoVendas.DataCad_Ven = rsVendaHist.Fields("DataCadVen_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("AlmoxCentral_vhist").Value) Then infoVendas.AlmoxCentral_Ven = rsVendaHist.Fields("AlmoxCentral_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ObraFiscal_vhist").Value) Then infoVendas.ObraFiscal_Ven = rsVendaHist.Fields("ObraFiscal_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("TipoVenda_vhist").Value) Then infoVendas.TipoVenda_Ven = rsVendaHist.Fields("TipoVenda_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("DiaRepasse_vhist").Value) Then infoVendas.DiaRepasse_Ven = rsVendaHist.Fields("DiaRepasse_vhist").Value
                ' The four short and long provision amounts are copied independently. Any one of
                ' them may be DBNull while the others carry values.
                If Not IsDBNull(rsVendaHist.Fields("ValProvisaoCurto_vhist").Value) Then infoVendas.ValProvisaoCurto_Ven = rsVendaHist.Fields("ValProvisaoCurto_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValProvisaoLongo_vhist").Value) Then infoVendas.ValProvisaoLongo_Ven = rsVendaHist.Fields("ValProvisaoLongo_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CapProvisaoCurto_vhist").Value) Then infoVendas.CapProvisaoCurto_Ven = rsVendaHist.Fields("CapProvisaoCurto_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CapProvisaoLongo_vhist").Value) Then infoVendas.CapProvisaoLongo_Ven = rsVendaHist.Fields("CapProvisaoLongo_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CarenciaAtrasoCorrecao_vhist").Value) Then infoVendas.CarenciaAtrasoCorrecao_ven = rsVendaHist.Fields("CarenciaAtrasoCorrecao_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("AntecipaCorrecao_vhist").Value) Then infoVendas.AntecipaCorrecao_ven = rsVendaHist.Fields("AntecipaCorrecao_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CobrarJurosRecPosChave_vhist").Value) Then infoVendas.CobrarJurosRecPosChave_ven = rsVendaHist.Fields("CobrarJurosRecPosChave_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("DataIniContrato_vhist").Value) Then infoVendas.DataIniContrato_Ven = rsVendaHist.Fields("DataIniContrato_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("DataFimContrato_vhist").Value) Then infoVendas.DataFimContrato_Ven = rsVendaHist.Fields("DataFimContrato_vhist").Value
                ' The surety group (type, three text lines, date and value) is copied field by
                ' field. A partly filled surety in history stays partly filled on the restored
                ' sale.
                If Not IsDBNull(rsVendaHist.Fields("TipoFianca_vhist").Value) Then infoVendas.TipoFianca_ven = rsVendaHist.Fields("TipoFianca_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Txt1Fianca_vhist").Value) Then infoVendas.Txt1Fianca_ven = rsVendaHist.Fields("Txt1Fianca_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Txt2Fianca_vhist").Value) Then infoVendas.Txt2Fianca_ven = rsVendaHist.Fields("Txt2Fianca_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Txt3Fianca_vhist").Value) Then infoVendas.Txt3Fianca_ven = rsVendaHist.Fields("Txt3Fianca_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("DataFianca_vhist").Value) Then infoVendas.DataFianca_ven = rsVendaHist.Fields("DataFianca_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValFianca_vhist").Value) Then infoVendas.ValFianca_ven = rsVendaHist.Fields("ValFianca_vhist").Value
                ' The fire insurance group (insurer name, policy, value and due date) follows the
                ' same per-field rule as the surety group.
                If Not IsDBNull(rsVendaHist.Fields("NomeSegIncendio_vhist").Value) Then infoVendas.NomeSegIncendio_ven = rsVendaHist.Fields("NomeSegIncendio_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ApoliceSegIncendio_vhist").Value) Then infoVendas.ApoliceSegIncendio_ven = rsVendaHist.Fields("ApoliceSegIncendio_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValSegIncendio_vhist").Value) Then infoVendas.ValSegIncendio_ven = rsVendaHist.Fields("ValSegIncendio_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("DataVencSegIncendio_vhist").Value) Then infoVendas.DataVencSegIncendio_ven = rsVendaHist.Fields("DataVencSegIncendio_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("MultaFracionada_vhist").Value) Then infoVendas.MultaFracionada_ven = rsVendaHist.Fields("MultaFracionada_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("AntecipaJurosLinear_vhist").Value) Then infoVendas.AntecipaJurosLinear_ven = rsVendaHist.Fields("AntecipaJurosLinear_vhist").Value
                ' Property names switch to the lower-case _ven suffix from about here. The suffix
                ' is part of each VendasInfo member name, so it must be kept exactly when adding a
                ' field.
                If Not IsDBNull(rsVendaHist.Fields("ValDescontoImposto_vhist").Value) Then infoVendas.ValDescontoImposto_ven = rsVendaHist.Fields("ValDescontoImposto_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("PeriodoMesReajuste_vhist").Value) Then infoVendas.PeriodoMesReajuste_ven = rsVendaHist.Fields("PeriodoMesReajuste_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("HistLanc_vhist").Value) Then infoVendas.HistLanc_ven = rsVendaHist.Fields("HistLanc_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("HistLancRec_vhist").Value) Then infoVendas.HistLancRec_ven = rsVendaHist.Fields("HistLancRec_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("HistLancJurosCorrecao_vhist").Value) Then infoVendas.HistLancJurosCorrecao_ven = rsVendaHist.Fields("HistLancJurosCorrecao_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ZerarCorrecaoNegativa_vhist").Value) Then infoVendas.ZerarCorrecaoNegativa_ven = rsVendaHist.Fields("ZerarCorrecaoNegativa_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("JuroAtrasoMensal_vhist").Value) Then infoVendas.JuroAtrasoMensal_ven = rsVendaHist.Fields("JuroAtrasoMensal_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CorrecaoCrescente_vhist").Value) Then infoVendas.CorrecaoCrescente_ven = rsVendaHist.Fields("CorrecaoCrescente_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("SPEDPisCofins_vhist").Value) Then infoVendas.SPEDPisCofins_ven = rsVendaHist.Fields("SPEDPisCofins_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CorrecaoAtrasoPerson_vhist").Value) Then infoVendas.CorrecaoAtrasoPerson_ven = rsVendaHist.Fields("CorrecaoAtrasoPerson_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ContratoCEF_vhist").Value) Then infoVendas.ContratoCEF_ven = rsVendaHist.Fields("ContratoCEF_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Atividade_vhist").Value) Then infoVendas.Atividade_ven = rsVendaHist.Fields("Atividade_vhist").Value
                ' The Baixa and Cessao variants of the provision amounts have their own history
                ' columns and are restored separately from the base provision values copied
                ' earlier.
                If Not IsDBNull(rsVendaHist.Fields("ValProvisaoCurtoBaixa_vhist").Value) Then infoVendas.ValProvisaoCurtoBaixa_ven = rsVendaHist.Fields("ValProvisaoCurtoBaixa_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValProvisaoLongoBaixa_vhist").Value) Then infoVendas.ValProvisaoLongoBaixa_ven = rsVendaHist.Fields("ValProvisaoLongoBaixa_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValProvisaoCurtoCessao_vhist").Value) Then infoVendas.ValProvisaoCurtoCessao_ven = rsVendaHist.Fields("ValProvisaoCurtoCessao_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValProvisaoLongoCessao_vhist").Value) Then infoVendas.ValProvisaoLongoCessao_ven = rsVendaHist.Fields("ValProvisaoLongoCessao_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CapProvisaoCurtoBaixa_vhist").Value) Then infoVendas.CapProvisaoCurtoBaixa_ven = rsVendaHist.Fields("CapProvisaoCurtoBaixa_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("CapProvisaoLongoBaixa_vhist").Value) Then infoVendas.CapProvisaoLongoBaixa_ven = rsVendaHist.Fields("CapProvisaoLongoBaixa_vhist").Value
                ' The history text used when a provision is written off is restored alongside the
                ' other HistLanc columns copied above.
                If Not IsDBNull(rsVendaHist.Fields("HistLancBaixaProvisao_vhist").Value) Then infoVendas.HistLancBaixaProvisao_ven = rsVendaHist.Fields("HistLancBaixaProvisao_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("Validador_vhist").Value) Then infoVendas.Validador_ven = rsVendaHist.Fields("Validador_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("JurosAnual_vhist").Value) Then infoVendas.JurosAnual_ven = rsVendaHist.Fields("JurosAnual_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("PeriodoMesJuros_vhist").Value) Then infoVendas.PeriodoMesJuros_ven = rsVendaHist.Fields("PeriodoMesJuros_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("ValPrestServico_vhist").Value) Then infoVendas.ValPrestServico_ven = rsVendaHist.Fields("ValPrestServico_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("AnteciparCorrecaoProxPer_vhist").Value) Then infoVendas.AnteciparCorrecaoProxPer_ven = rsVendaHist.Fields("AnteciparCorrecaoProxPer_vhist").Value
                ' RET_vhist and NumRet_vhist are restored as a pair. Each has its own null check,
                ' so one can be set without the other.
                If Not IsDBNull(rsVendaHist.Fields("RET_vhist").Value) Then infoVendas.RET_ven = rsVendaHist.Fields("RET_vhist").Value
                If Not IsDBNull(rsVendaHist.Fields("NumRet_vhist").Value) Then infoVendas.NumRet_ven = rsVendaHist.Fields("NumRet_vhist").Value
                ' A column added to the history table needs a line of the same form here.
                ' Otherwise its value is lost when the sale is restored.
                If Not IsDBNull(rsVendaHist.Fields("UtilizarDescUltimaParc_vhist").Value) Then infoVendas.UtilizarDescUltimaParc_ven = rsVendaHist.Fields("UtilizarDescUltimaParc_vhist").Value


                ' Runs only after every field read and the receivables check have succeeded. An
                ' exception from any of them, such as a column name missing from the recordset,
                ' leaves the method before anything is written.
                controladoraVendas.Insert(infoVendas)
            End If
        Catch ex As System.Exception
            ' The bare Throw rethrows the original exception with its stack trace intact. The
            ' handler adds no cleanup or logging, so callers see the same error they would see
            ' without the Try block.
            Throw
        End Try
    End Sub

#End Region

End Class

End Namespace
