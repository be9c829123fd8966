' Copies lists of records read from XML into three database tables: tax discounts on sale
' instalments, sales, and received sales. Each record replaces any stored row with the same key.
' It also reads and maintains the offline-boleto message data in MensBoleto and
' MensagemPadraoBoletoOff. The methods share no state, because each one creates its own table or
' query object per call. Every Try block rethrows the caught exception unchanged, so callers see
' the original error from the data layer.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline

Partial Public Class GerBoletoOffLine

    ''' <summary>
    ''' Writes each XML item as a replace: first delete the row whose eight key values match the
    ''' item, then insert the item. An empty list does nothing. If the same key appears twice in the
    ''' list, the later item's row is the one that remains. This method opens no transaction of its
    ''' own, so whether items written before a failing one are rolled back depends on the caller.
    ''' </summary>
    Private Sub GravarVendaDescontoImposto(listVendaDescontoImposto As List(Of VendaDescontoImpostoXML))
        ' One table object serves the whole loop, while a new info object is built for each item.
        Dim tabelaVendaDescontoImposto As New VendaDescontoImposto
        Dim infoVendaDescontoImposto As New VendaDescontoImpostoInfo

        Try
            For Each itemVendaDescontoImposto In listVendaDescontoImposto

                ' A fresh info object per item keeps values from the previous item from carrying
                ' over into this insert.
                infoVendaDescontoImposto = New VendaDescontoImpostoInfo

                infoVendaDescontoImposto.Empresa_vdi = itemVendaDescontoImposto.Empresa
                infoVendaDescontoImposto.Obra_vdi = itemVendaDescontoImposto.Obra
                infoVendaDescontoImposto.NumVend_vdi = itemVendaDescontoImposto.NumeroVenda
                infoVendaDescontoImposto.TipoParc_vdi = itemVendaDescontoImposto.TipoParcela
                infoVendaDescontoImposto.NumParc_vdi = itemVendaDescontoImposto.NumeroParcela
                infoVendaDescontoImposto.NumParcGer_vdi = itemVendaDescontoImposto.NumeroParcelaGeral
                infoVendaDescontoImposto.CodDescCon_vdi = itemVendaDescontoImposto.CodigoDescontoCon
                infoVendaDescontoImposto.CAP_vdi = itemVendaDescontoImposto.CAP
                infoVendaDescontoImposto.ValBase_vdi = itemVendaDescontoImposto.ValorBase
                infoVendaDescontoImposto.PorcImposto_vdi = itemVendaDescontoImposto.PorcentImposto
                infoVendaDescontoImposto.ValImposto_vdi = itemVendaDescontoImposto.ValorImposto
                infoVendaDescontoImposto.HistLanc_vdi = itemVendaDescontoImposto.HistLanc
                infoVendaDescontoImposto.TipoImposto_vdi = itemVendaDescontoImposto.TipoImposto

                ' Deleting by the same key values that the insert will write lets a re-sent item
                ' overwrite its earlier row instead of colliding with it. The arguments are
                ' positional and must follow DeleteByConstraint's parameter order, not the order
                ' of the assignments above.
                tabelaVendaDescontoImposto.DeleteByConstraint(infoVendaDescontoImposto.CodDescCon_vdi, infoVendaDescontoImposto.Empresa_vdi, infoVendaDescontoImposto.NumParcGer_vdi,
                                            infoVendaDescontoImposto.NumParc_vdi, infoVendaDescontoImposto.NumVend_vdi, infoVendaDescontoImposto.Obra_vdi, infoVendaDescontoImposto.TipoParc_vdi, infoVendaDescontoImposto.TipoImposto_vdi)

                tabelaVendaDescontoImposto.Insert(infoVendaDescontoImposto)
            Next
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace of the data-layer exception.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Stores each XML sale as a replacement for any stored sale with the same company, number and
    ''' project (Obra). It copies every field, turns unset dates into NULL columns, deletes the old
    ''' row, then inserts. An empty list writes nothing, and a repeated key leaves the last item in
    ''' the list stored.
    ''' </summary>
    Private Sub GravarVendas(listVendas As List(Of VendasXML))
        Dim tabelaVendas As New Vendas
        Dim infoVendas As New VendasInfo

        Try
            For Each itemVenda In listVendas

                ' A new info object per sale ensures that the NULL flags set for one sale's dates
                ' are never applied to the next sale.
                infoVendas = New VendasInfo

                infoVendas.Empresa_ven = itemVenda.Empresa
                infoVendas.Obra_Ven = itemVenda.Obra
                infoVendas.Num_Ven = itemVenda.Numero
                infoVendas.Contrato_Ven = itemVenda.Contrato
                infoVendas.Vendedor_Ven = itemVenda.Vendedor
                ' CInt throws when Cliente cannot be converted to an Integer, for example on
                ' overflow. That exception leaves the loop through the rethrowing Catch, and the
                ' remaining sales are not written.
                infoVendas.Cliente_Ven = CInt(itemVenda.Cliente)
                infoVendas.ValorTot_Ven = itemVenda.ValorTotal
                infoVendas.Juros_Ven = itemVenda.Juros
                infoVendas.Multa_Ven = itemVenda.Multa
                infoVendas.Desconto_Ven = itemVenda.Desconto
                infoVendas.User_Ven = itemVenda.User
                infoVendas.IntExt_Ven = itemVenda.IntExt
                infoVendas.Data_Ven = itemVenda.Data
                infoVendas.Status_Ven = itemVenda.Status
                infoVendas.UserStatus_Ven = itemVenda.UserStatus
                infoVendas.Acrescimo_Ven = itemVenda.Acrescimo
                infoVendas.PlanoIndexador_Ven = itemVenda.PlanoIndexador
                infoVendas.JurContrato_ven = itemVenda.JurContrato
                infoVendas.Adiantamento_ven = itemVenda.Adiantamento
                infoVendas.StatusEscritura_Ven = itemVenda.StatusEscritura
                infoVendas.StatusCobranca_Ven = itemVenda.StatusCobranca
                infoVendas.VlrCorretagem_Ven = itemVenda.ValorCorretagem
                infoVendas.VlrLiberarCorretor_Ven = itemVenda.ValorLiberarCorretor
                infoVendas.ReajusteAnual_Ven = itemVenda.ReajusteAnual
                infoVendas.GerarResiduo_Ven = itemVenda.GerarResiduo
                infoVendas.CarenciaAtraso_Ven = itemVenda.CarenciaAtraso
                infoVendas.RetroagirIdx_Ven = itemVenda.RetroagirIdx
                infoVendas.DataBaseResiduo_Ven = itemVenda.DataBaseResiduo
                infoVendas.CorrecaoAtr_Ven = itemVenda.CorrecaoAtr
                infoVendas.CorrecaoProRata_Ven = itemVenda.CorrecaoProRata
                infoVendas.Anexos_ven = itemVenda.Anexos
                infoVendas.DataCessao_Ven = itemVenda.DataCessao
                infoVendas.DataCancel_Ven = itemVenda.DataCancel
                infoVendas.CodDvg_Ven = itemVenda.CodDvg
                infoVendas.NumFin_Ven = itemVenda.NumFin
                infoVendas.AniversarioContr_Ven = itemVenda.AniversarioContr
                infoVendas.CobrarTaxaBol_Ven = itemVenda.CobrarTaxaBoleto
                infoVendas.DataCad_Ven = itemVenda.DataCad
                infoVendas.AlmoxCentral_Ven = itemVenda.AlmoxCentral
                infoVendas.ObraFiscal_Ven = itemVenda.ObraFiscal
                infoVendas.TipoVenda_Ven = itemVenda.TipoVenda
                infoVendas.DiaRepasse_Ven = itemVenda.DiaRepasse
                infoVendas.ValProvisaoCurto_Ven = itemVenda.ValorProvisaoCurto
                infoVendas.ValProvisaoLongo_Ven = itemVenda.ValorProvisaoLongo
                infoVendas.CapProvisaoCurto_Ven = itemVenda.CapProvisaoCurto
                infoVendas.CapProvisaoLongo_Ven = itemVenda.CapProvisaoLongo
                infoVendas.CarenciaAtrasoCorrecao_ven = itemVenda.CarenciaAtrasoCorrecao
                infoVendas.AntecipaCorrecao_ven = itemVenda.AntecipaCorrecao
                infoVendas.CobrarJurosRecPosChave_ven = itemVenda.CobrarJurosRecPosChave
                infoVendas.DataIniContrato_Ven = itemVenda.DataIniContrato
                infoVendas.DataFimContrato_Ven = itemVenda.DataFimContrato
                infoVendas.TipoFianca_ven = itemVenda.TipoFianca
                infoVendas.Txt1Fianca_ven = itemVenda.Txt1Fianca
                infoVendas.Txt2Fianca_ven = itemVenda.Txt2Fianca
                infoVendas.Txt3Fianca_ven = itemVenda.Txt3Fianca
                infoVendas.DataFianca_ven = itemVenda.DataFianca
                infoVendas.ValFianca_ven = itemVenda.ValorFianca
                infoVendas.NomeSegIncendio_ven = itemVenda.NomeSegIncendio
                infoVendas.ApoliceSegIncendio_ven = itemVenda.ApoliceSegIncendio
                infoVendas.ValSegIncendio_ven = itemVenda.ValorSegIncendio
                infoVendas.DataVencSegIncendio_ven = itemVenda.DataVencimentoSegIncendio
                infoVendas.MultaFracionada_ven = itemVenda.MultaFracionada
                infoVendas.AntecipaJurosLinear_ven = itemVenda.AntecipaJurosLinear
                infoVendas.ValDescontoImposto_ven = itemVenda.ValorDescontoImposto
                infoVendas.PeriodoMesReajuste_ven = itemVenda.PeriodoMesReajuste
                infoVendas.HistLanc_ven = itemVenda.HistLanc
                infoVendas.HistLancRec_ven = itemVenda.HistLancRec
                infoVendas.HistLancJurosCorrecao_ven = itemVenda.HistLancJurosCorrecao
                infoVendas.ZerarCorrecaoNegativa_ven = itemVenda.ZerarCorrecaoNegativa
                infoVendas.JuroAtrasoMensal_ven = itemVenda.JuroAtrasoMensal
                infoVendas.CorrecaoCrescente_ven = itemVenda.CorrecaoCrescente
                infoVendas.SPEDPisCofins_ven = itemVenda.SPEDPisCofins
                infoVendas.CorrecaoAtrasoPerson_ven = itemVenda.CorrecaoAtrasoPerson
                infoVendas.ContratoCEF_ven = itemVenda.ContratoCEF
                infoVendas.Atividade_ven = itemVenda.Atividade
                infoVendas.ValProvisaoCurtoBaixa_ven = itemVenda.ValorProvisaoCurtoBaixa
                infoVendas.ValProvisaoLongoBaixa_ven = itemVenda.ValorProvisaoLongoBaixa
                infoVendas.ValProvisaoCurtoCessao_ven = itemVenda.ValorProvisaoCurtoCessao
                infoVendas.ValProvisaoLongoCessao_ven = itemVenda.ValorProvisaoLongoCessao
                infoVendas.CapProvisaoCurtoBaixa_ven = itemVenda.CapProvisaoCurtoBaixa
                infoVendas.CapProvisaoLongoBaixa_ven = itemVenda.CapProvisaoLongoBaixa
                infoVendas.HistLancBaixaProvisao_ven = itemVenda.HistLancBaixaProvisao
                infoVendas.Validador_ven = itemVenda.Validador
                infoVendas.JurosAnual_ven = itemVenda.JurosAnual
                infoVendas.PeriodoMesJuros_ven = itemVenda.PeriodoMesJuros
                infoVendas.ValPrestServico_ven = itemVenda.ValorPrestacaoServico
                infoVendas.AnteciparCorrecaoProxPer_ven = itemVenda.AnteciparCorrecaoProximoPeriodo

                ' A date equal to Date.MinValue, the default for a Date that was never set, counts
                ' as absent, and its column is written as NULL rather than as that value. OrElse
                ' evaluates the CDate comparison only when the first test is false. For example, a
                ' sale with a real Data but an unset DataCessao keeps Data_Ven and gets NULL in
                ' DataCessao_Ven.
                If itemVenda.Data.Equals(Date.MinValue) OrElse itemVenda.Data = CDate("#12:00:00 AM#") Then
                    ' The string passed to SetColumnNull must match the info object's column name
                    ' exactly, including the mixed _Ven/_ven suffixes used across these eight
                    ' checks.
                    infoVendas.SetColumnNull("Data_Ven")
                End If
                If itemVenda.DataBaseResiduo.Equals(Date.MinValue) OrElse itemVenda.DataBaseResiduo = CDate("#12:00:00 AM#") Then
                    infoVendas.SetColumnNull("DataBaseResiduo_Ven")
                End If
                If itemVenda.DataCessao.Equals(Date.MinValue) OrElse itemVenda.DataCessao = CDate("#12:00:00 AM#") Then
                    infoVendas.SetColumnNull("DataCessao_Ven")
                End If
                If itemVenda.DataCancel.Equals(Date.MinValue) OrElse itemVenda.DataCancel = CDate("#12:00:00 AM#") Then
                    infoVendas.SetColumnNull("DataCancel_Ven")
                End If
                If itemVenda.DataIniContrato.Equals(Date.MinValue) OrElse itemVenda.DataIniContrato = CDate("#12:00:00 AM#") Then
                    infoVendas.SetColumnNull("DataIniContrato_Ven")
                End If
                If itemVenda.DataFimContrato.Equals(Date.MinValue) OrElse itemVenda.DataFimContrato = CDate("#12:00:00 AM#") Then
                    infoVendas.SetColumnNull("DataFimContrato_Ven")
                End If
                If itemVenda.DataFianca.Equals(Date.MinValue) OrElse itemVenda.DataFianca = CDate("#12:00:00 AM#") Then
                    infoVendas.SetColumnNull("DataFianca_ven")
                End If
                If itemVenda.DataVencimentoSegIncendio.Equals(Date.MinValue) OrElse itemVenda.DataVencimentoSegIncendio = CDate("#12:00:00 AM#") Then
                    infoVendas.SetColumnNull("DataVencSegIncendio_ven")
                End If

                ' Delete then Insert makes a re-imported sale replace its stored row. The key here
                ' is company, sale number and project, passed in that positional order.
                tabelaVendas.Delete(infoVendas.Empresa_ven, infoVendas.Num_Ven, infoVendas.Obra_Ven)
                tabelaVendas.Insert(infoVendas)
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same replace pattern as GravarVendas, but targets the VendasRecebidas table and its
    ''' _VRec/_Vrec columns. Each item gets a fresh info object, unset dates become NULL, and the
    ''' stored row with the same company, number and project is deleted before the insert.
    ''' </summary>
    Private Sub GravarVendasRecebidas(listVendasRecebidas As List(Of VendasRecebidasXML))
        Dim tabelaVendasRecebidas As New VendasRecebidas
        Dim infoVendasRecebidas As New VendasRecebidasInfo

        Try
            For Each itemVendaRecebida In listVendasRecebidas
                infoVendasRecebidas = New VendasRecebidasInfo

                infoVendasRecebidas.Empresa_vrec = itemVendaRecebida.Empresa
                infoVendasRecebidas.Obra_VRec = itemVendaRecebida.Obra
                infoVendasRecebidas.Num_VRec = itemVendaRecebida.Numero
                infoVendasRecebidas.Contrato_VRec = itemVendaRecebida.Contrato
                infoVendasRecebidas.Vendedor_VRec = itemVendaRecebida.Vendedor
                ' As with sales, a Cliente value that cannot convert to Integer throws here and
                ' stops the loop.
                infoVendasRecebidas.Cliente_VRec = CInt(itemVendaRecebida.Cliente)
                infoVendasRecebidas.ValorTot_VRec = itemVendaRecebida.ValorTotal
                infoVendasRecebidas.Juros_VRec = itemVendaRecebida.Juros
                infoVendasRecebidas.Multa_VRec = itemVendaRecebida.Multa
                infoVendasRecebidas.Desconto_VRec = itemVendaRecebida.Desconto
                infoVendasRecebidas.User_VRec = itemVendaRecebida.User
                infoVendasRecebidas.IntExt_VRec = itemVendaRecebida.IntExt
                infoVendasRecebidas.Data_VRec = itemVendaRecebida.Data
                infoVendasRecebidas.Status_VRec = itemVendaRecebida.Status
                infoVendasRecebidas.UserStatus_VRec = itemVendaRecebida.UserStatus
                infoVendasRecebidas.Acrescimo_VRec = itemVendaRecebida.Acrescimo
                infoVendasRecebidas.PlanoIndexador_VRec = itemVendaRecebida.PlanoIndexador
                infoVendasRecebidas.JurContrato_VRec = itemVendaRecebida.JurContrato
                infoVendasRecebidas.Adiantamento_VRec = itemVendaRecebida.Adiantamento
                infoVendasRecebidas.StatusEscritura_VRec = itemVendaRecebida.StatusEscritura
                infoVendasRecebidas.StatusCobranca_VRec = itemVendaRecebida.StatusCobranca
                infoVendasRecebidas.VlrCorretagem_VRec = itemVendaRecebida.ValorCorretagem
                infoVendasRecebidas.VlrLiberarCorretor_VRec = itemVendaRecebida.ValorLiberarCorretor
                infoVendasRecebidas.ReajusteAnual_VRec = itemVendaRecebida.ReajusteAnual
                infoVendasRecebidas.GerarResiduo_VRec = itemVendaRecebida.GerarResiduo
                infoVendasRecebidas.CarenciaAtraso_VRec = itemVendaRecebida.CarenciaAtraso
                infoVendasRecebidas.RetroagirIdx_VRec = itemVendaRecebida.RetroagirIdx
                infoVendasRecebidas.DataBaseResiduo_Vrec = itemVendaRecebida.DataBaseResiduo
                infoVendasRecebidas.CorrecaoAtr_VRec = itemVendaRecebida.CorrecaoAtr
                infoVendasRecebidas.CorrecaoProRata_VRec = itemVendaRecebida.CorrecaoProRata
                infoVendasRecebidas.Anexos_Vrec = itemVendaRecebida.Anexos
                infoVendasRecebidas.DataCessao_Vrec = itemVendaRecebida.DataCessao
                infoVendasRecebidas.DataCancel_Vrec = itemVendaRecebida.DataCancel
                infoVendasRecebidas.CodDvg_Vrec = itemVendaRecebida.CodDvg
                infoVendasRecebidas.NumFin_Vrec = itemVendaRecebida.NumFin
                infoVendasRecebidas.AniversarioContr_Vrec = itemVendaRecebida.AniversarioContr
                infoVendasRecebidas.CobrarTaxaBol_Vrec = itemVendaRecebida.CobrarTaxaBoleto
                infoVendasRecebidas.DataCad_Vrec = itemVendaRecebida.DataCad
                infoVendasRecebidas.AlmoxCentral_Vrec = itemVendaRecebida.AlmoxCentral
                infoVendasRecebidas.ObraFiscal_Vrec = itemVendaRecebida.ObraFiscal
                infoVendasRecebidas.TipoVenda_VRec = itemVendaRecebida.TipoVenda
                infoVendasRecebidas.DiaRepasse_VRec = itemVendaRecebida.DiaRepasse
                infoVendasRecebidas.ValProvisaoCurto_Vrec = itemVendaRecebida.ValorProvisaoCurto
                infoVendasRecebidas.ValProvisaoLongo_VRec = itemVendaRecebida.ValorProvisaoLongo
                infoVendasRecebidas.CapProvisaoCurto_Vrec = itemVendaRecebida.CapProvisaoCurto
                infoVendasRecebidas.CapProvisaoLongo_Vrec = itemVendaRecebida.CapProvisaoLongo
                infoVendasRecebidas.CarenciaAtrasoCorrecao_Vrec = itemVendaRecebida.CarenciaAtrasoCorrecao
                infoVendasRecebidas.AntecipaCorrecao_Vrec = itemVendaRecebida.AntecipaCorrecao
                infoVendasRecebidas.CobrarJurosRecPosChave_Vrec = itemVendaRecebida.CobrarJurosRecPosChave
                infoVendasRecebidas.DataIniContrato_Vrec = itemVendaRecebida.DataIniContrato
                infoVendasRecebidas.DataFimContrato_Vrec = itemVendaRecebida.DataFimContrato
                infoVendasRecebidas.TipoFianca_vrec = itemVendaRecebida.TipoFianca
                infoVendasRecebidas.Txt1Fianca_vrec = itemVendaRecebida.Txt1Fianca
                infoVendasRecebidas.Txt2Fianca_vrec = itemVendaRecebida.Txt2Fianca
                infoVendasRecebidas.Txt3Fianca_vrec = itemVendaRecebida.Txt3Fianca
                infoVendasRecebidas.DataFianca_vrec = itemVendaRecebida.DataFianca
                infoVendasRecebidas.ValFianca_vrec = itemVendaRecebida.ValorFianca
                infoVendasRecebidas.NomeSegIncendio_vrec = itemVendaRecebida.NomeSegIncendio
                infoVendasRecebidas.ApoliceSegIncendio_vrec = itemVendaRecebida.ApoliceSegIncendio
                infoVendasRecebidas.ValSegIncendio_vrec = itemVendaRecebida.ValorSegIncendio
                infoVendasRecebidas.DataVencSegIncendio_vrec = itemVendaRecebida.DataVencimentoSegIncendio
                infoVendasRecebidas.MultaFracionada_Vrec = itemVendaRecebida.MultaFracionada
                infoVendasRecebidas.AntecipaJurosLinear_vrec = itemVendaRecebida.AntecipaJurosLinear
                infoVendasRecebidas.ValDescontoImposto_vrec = itemVendaRecebida.ValorDescontoImposto
                infoVendasRecebidas.PeriodoMesReajuste_vrec = itemVendaRecebida.PeriodoMesReajuste
                infoVendasRecebidas.HistLanc_vrec = itemVendaRecebida.HistLanc
                infoVendasRecebidas.HistLancRec_vrec = itemVendaRecebida.HistLancRec
                infoVendasRecebidas.HistLancJurosCorrecao_vrec = itemVendaRecebida.HistLancJurosCorrecao
                infoVendasRecebidas.ZerarCorrecaoNegativa_vrec = itemVendaRecebida.ZerarCorrecaoNegativa
                infoVendasRecebidas.JuroAtrasoMensal_vrec = itemVendaRecebida.JuroAtrasoMensal
                infoVendasRecebidas.CorrecaoCrescente_VRec = itemVendaRecebida.CorrecaoCrescente
                infoVendasRecebidas.SPEDPisCofins_vrec = itemVendaRecebida.SPEDPisCofins
                infoVendasRecebidas.CorrecaoAtrasoPerson_vrec = itemVendaRecebida.CorrecaoAtrasoPerson
                infoVendasRecebidas.ContratoCEF_vrec = itemVendaRecebida.ContratoCEF
                infoVendasRecebidas.Atividade_vrec = itemVendaRecebida.Atividade
                infoVendasRecebidas.ValProvisaoCurtoBaixa_vrec = itemVendaRecebida.ValorProvisaoCurtoBaixa
                infoVendasRecebidas.ValProvisaoLongoBaixa_vrec = itemVendaRecebida.ValorProvisaoLongoBaixa
                infoVendasRecebidas.ValProvisaoCurtoCessao_vrec = itemVendaRecebida.ValorProvisaoCurtoCessao
                infoVendasRecebidas.ValProvisaoLongoCessao_vrec = itemVendaRecebida.ValorProvisaoLongoCessao
                infoVendasRecebidas.CapProvisaoCurtoBaixa_vrec = itemVendaRecebida.CapProvisaoCurtoBaixa
                infoVendasRecebidas.CapProvisaoLongoBaixa_vrec = itemVendaRecebida.CapProvisaoLongoBaixa
                infoVendasRecebidas.HistLancBaixaProvisao_vrec = itemVendaRecebida.HistLancBaixaProvisao
                infoVendasRecebidas.Validador_vrec = itemVendaRecebida.Validador
                infoVendasRecebidas.JurosAnual_vrec = itemVendaRecebida.JurosAnual
                infoVendasRecebidas.PeriodoMesJuros_vrec = itemVendaRecebida.PeriodoMesJuros
                infoVendasRecebidas.ValPrestServico_vrec = itemVendaRecebida.ValorPrestacaoServico
                infoVendasRecebidas.AnteciparCorrecaoProxPer_vrec = itemVendaRecebida.AnteciparCorrecaoProximoPeriodo

                ' The same eight date fields as in GravarVendas are checked. A Date.MinValue value
                ' becomes a NULL column, and the names passed must match the _VRec/_Vrec spellings
                ' of the info object.
                If itemVendaRecebida.Data.Equals(Date.MinValue) OrElse itemVendaRecebida.Data = CDate("#12:00:00 AM#") Then
                    infoVendasRecebidas.SetColumnNull("Data_VRec")
                End If
                If itemVendaRecebida.DataBaseResiduo.Equals(Date.MinValue) OrElse itemVendaRecebida.DataBaseResiduo = CDate("#12:00:00 AM#") Then
                    infoVendasRecebidas.SetColumnNull("DataBaseResiduo_Vrec")
                End If
                If itemVendaRecebida.DataCessao.Equals(Date.MinValue) OrElse itemVendaRecebida.DataCessao = CDate("#12:00:00 AM#") Then
                    infoVendasRecebidas.SetColumnNull("DataCessao_Vrec")
                End If
                If itemVendaRecebida.DataCancel.Equals(Date.MinValue) OrElse itemVendaRecebida.DataCancel = CDate("#12:00:00 AM#") Then
                    infoVendasRecebidas.SetColumnNull("DataCancel_Vrec")
                End If
                If itemVendaRecebida.DataIniContrato.Equals(Date.MinValue) OrElse itemVendaRecebida.DataIniContrato = CDate("#12:00:00 AM#") Then
                    infoVendasRecebidas.SetColumnNull("DataIniContrato_Vrec")
                End If
                If itemVendaRecebida.DataFimContrato.Equals(Date.MinValue) OrElse itemVendaRecebida.DataFimContrato = CDate("#12:00:00 AM#") Then
                    infoVendasRecebidas.SetColumnNull("DataFimContrato_Vrec")
                End If
                If itemVendaRecebida.DataFianca.Equals(Date.MinValue) OrElse itemVendaRecebida.DataFianca = CDate("#12:00:00 AM#") Then
                    infoVendasRecebidas.SetColumnNull("DataFianca_vrec")
                End If
                If itemVendaRecebida.DataVencimentoSegIncendio.Equals(Date.MinValue) OrElse itemVendaRecebida.DataVencimentoSegIncendio = CDate("#12:00:00 AM#") Then
                    infoVendasRecebidas.SetColumnNull("DataVencSegIncendio_vrec")
                End If

                ' The received-sale row with the same company, number and project is removed
                ' before the insert, so importing the same item again replaces it instead of
                ' duplicating it.
                tabelaVendasRecebidas.Delete(infoVendasRecebidas.Empresa_vrec, infoVendasRecebidas.Num_VRec, infoVendasRecebidas.Obra_VRec)
                tabelaVendasRecebidas.Insert(infoVendasRecebidas)
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Método para Buscar as Msgs de Boleto Off Line
    ''' </summary>
    Public Function BuscarMensagens(codigoEmpresa As String) As UAUADODB.Recordset
        ' Returns one row per bank in CobrancaPadrao for the given company. Banks that have
        ' standard messages for the company come back with their message numbers, and the other
        ' banks come back with a NULL NumMensagem.
        Dim rsMsg As New UAUADODB.Recordset
        Dim sql As New StringBuilder
        Dim empresa As Integer = 0
        ' If codigoEmpresa is empty or not numeric, TryParse leaves empresa at 0 and the query
        ' runs for company 0. Only the formatted Integer is placed into the SQL text.
        Integer.TryParse(codigoEmpresa, empresa)

        Try
            ' The UNION is wrapped in the derived table BancoMensagem so that the final ORDER BY
            ' sorts the combined rows by bank.
            sql.Append("SELECT * FROM ( ")
            sql.Append("SELECT DISTINCT banco_cbp AS Banco, NULL AS NumMensagem ")
            sql.Append("FROM ( ")
            ' BancoTipo builds a "company-bank" string from the requested company. This lets the
            ' NOT IN below compare against keys in the same format built from
            ' MensagemPadraoBoletoOff. For company 3 and bank 2, the key is "3-2".
            sql.Append("SELECT * , CAST(" & empresa.ToString & " AS varchar) + '-' + cast(banco_cbp as varchar) as BancoTipo ")
            sql.Append("FROM CobrancaPadrao) AS CobrancaPadrao ")
            sql.Append("LEFT JOIN MensagemPadraoBoletoOff ON banco_cbp = bancombl_mpbo ")
            ' The first branch keeps banks whose "company-bank" key has no message row for this
            ' company. For example, with company 3, banks 1 and 2, and a message stored only for
            ' bank 1, only bank 2 passes here, with NULL as its message number. DISTINCT collapses
            ' the duplicates that the bank-only LEFT JOIN can produce.
            sql.Append("WHERE BancoTipo NOT IN ( ")
            sql.Append("SELECT" & vbTab & "CAST(empresambl_mpbo as varchar) + '-' + CAST(bancombl_mpbo as varchar) as BancoTipo ")
            sql.Append("FROM MensagemPadraoBoletoOff WHERE empresambl_mpbo = " & empresa.ToString & ") ")
            sql.Append("UNION ALL ")
            ' The second branch lists each bank and message number pair stored for this company
            ' whose bank also exists in CobrancaPadrao. In the example this gives bank 1 with its
            ' message number, and a bank with several messages yields several rows.
            sql.Append("SELECT DISTINCT Bancombl_mpbo AS Banco, NumMensMbl_mpbo AS NumMensagem ")
            sql.Append("FROM MensagemPadraoBoletoOff ")
            sql.Append("INNER JOIN CobrancaPadrao ON banco_cbp = bancombl_mpbo ")
            sql.Append("WHERE empresambl_mpbo = " & empresa.ToString)
            sql.Append(" ) AS BancoMensagem ")
            sql.Append("ORDER BY BancoMensagem.Banco")

            ' If execution throws, the Catch rethrows, so the empty Recordset created above is
            ' never returned.
            rsMsg = SQLExecutar.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try

        Return rsMsg
    End Function


    ''' <summary>
    ''' pega as colunas da mensagem na tabela MensBoleto
    ''' </summary>
    Private Function BuscarItensTabelaMensBoleto() As MensBoleto
        ' Loads MensBoleto rows with seven chosen columns, left-joined to MensagemPadraoBoletoOff.
        ' Unlike BuscarMensagemBoleto, no where parameter is added here, so no company or bank
        ' filter is applied.
        Dim mensagensBoleto As New MensBoleto

        Try

            mensagensBoleto.Query.AddResultColumn("Empresa_mbl")
            mensagensBoleto.Query.AddResultColumn("Banco_mbl")
            mensagensBoleto.Query.AddResultColumn("Mensagem_mbl")
            mensagensBoleto.Query.AddResultColumn("ComPerson_mbl")
            mensagensBoleto.Query.AddResultColumn("NumMens_mbl")
            mensagensBoleto.Query.AddResultColumn("Padrao_mbl")
            mensagensBoleto.Query.AddResultColumn("Tipo_mbl")

            ' The left join matches on all four of company, bank, message number and type.
            ' MensBoleto rows with no matching standard-message row are still kept.
            mensagensBoleto.Joins.Add("MensagemPadraoBoletoOff", JoinParameter.enumJoinType.Left)
            mensagensBoleto.Joins("MensagemPadraoBoletoOff").Empresa_mbl.JoinColumn = "EmpresaMbl_mpbo"
            mensagensBoleto.Joins("MensagemPadraoBoletoOff").Banco_mbl.JoinColumn = "BancoMbl_mpbo"
            mensagensBoleto.Joins("MensagemPadraoBoletoOff").NumMens_mbl.JoinColumn = "NumMensMbl_mpbo"
            mensagensBoleto.Joins("MensagemPadraoBoletoOff").Tipo_mbl.JoinColumn = "TipoMbl_mpbo"

            mensagensBoleto.Query.Load("AND")
            Return mensagensBoleto

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Busca a Mensagem a partir da empresa e do banco
    ''' </summary>
    Public Function BuscarMensagemBoleto(codigoEmpresa As Short, codigoBanco As Short) As MensBoleto
        ' Loads only the Mensagem_mbl column of the MensBoleto rows matching both the company and
        ' the bank. The caller reads the loaded rows from the returned object.
        Dim mensagensBoleto As New MensBoleto

        Try
            mensagensBoleto.Query.AddResultColumn("Mensagem_mbl")

            ' Setting each Where value is not enough on its own: each parameter must also be
            ' registered with AddWhereParemeter, and Load("AND") then requires both conditions to
            ' hold.
            mensagensBoleto.Where.Empresa_mbl.Value = codigoEmpresa
            mensagensBoleto.Where.Banco_mbl.Value = codigoBanco
            mensagensBoleto.Query.AddWhereParemeter(mensagensBoleto.Where.Empresa_mbl)
            mensagensBoleto.Query.AddWhereParemeter(mensagensBoleto.Where.Banco_mbl)
            mensagensBoleto.Query.Load("AND")
            Return mensagensBoleto
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Passes the info object straight to the table's Insert. There is no Try here, so errors reach
    ''' the caller directly.
    ''' </summary>
    Public Sub InserirMensagem(mensagemPadraoBoletoOffInfo As MensagemPadraoBoletoOffInfo)
        Dim tabelaMensagem As New MensagemPadraoBoletoOff

        tabelaMensagem.Insert(mensagemPadraoBoletoOffInfo)
    End Sub

    ''' <summary>
    ''' Passes the info object to Alter unchanged. Which row is updated is decided by
    ''' MensagemPadraoBoletoOff.Alter from the values in the info object.
    ''' </summary>
    Public Sub AlterarMensagem(mensagemPadraoBoletoOffInfo As MensagemPadraoBoletoOffInfo)
        Dim tabelaMensagem As New MensagemPadraoBoletoOff

        tabelaMensagem.Alter(mensagemPadraoBoletoOffInfo)
    End Sub

    ''' <summary>
    ''' Only the bank and the company are passed to Delete, in that positional order. The info
    ''' object's other fields, such as message number and type, play no part in choosing what is
    ''' removed.
    ''' </summary>
    Public Sub DeletarMensagem(mensagemPadraoBoletoOffInfo As MensagemPadraoBoletoOffInfo)
        Dim tabelaMensagem As New MensagemPadraoBoletoOff

        tabelaMensagem.Delete(mensagemPadraoBoletoOffInfo.BancoMbl_mpbo, mensagemPadraoBoletoOffInfo.EmpresaMbl_mpbo)
    End Sub

    ''' <summary>
    ''' Deletes every MensBoleto row for the company and bank pair, whatever its message number or
    ''' type. If no row matches, nothing is deleted and no error is raised by the statement itself.
    ''' </summary>
    Private Sub DeletarMensagemBancoOffLine(Empresa As Short, Banco As Short)
        Dim sql As New StringBuilder

        Try

            sql.Append("DELETE FROM MensBoleto ")
            ' Both values are Shorts formatted with ToString, so only numeric text is concatenated
            ' into the DELETE statement.
            sql.Append("WHERE Empresa_mbl = " & Empresa.ToString & " ")
            sql.Append("AND Banco_mbl = " & Banco.ToString)

            ' The value returned by ExecuteSql is not used, and any failure is rethrown by the
            ' Catch below.
            SQLExecutar.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
