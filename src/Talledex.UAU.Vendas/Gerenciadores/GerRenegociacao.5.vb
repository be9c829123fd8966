' Loads one existing sale so it can be renegotiated, and separately reads that sale's tax lines.
' PreencherDtoDaVendaRenegociada reads the sale row through GerVenda.ConsultarVenda and copies its
' columns into DTOAssistenteRenegociacao and its Parametros, CRM, Fiscal and Cobranca groups. It
' also merges in the housing-financing row from ConsultarVendaFinanciamentoImobiliario.
' ConsultarImpostosVenda builds its own SQL text and runs it through Repositorio.VendaImposto. The
' two methods share no state, each creates its own repository objects, and both rethrow any
' exception to the caller unchanged.
Imports System.Text
Imports Talledex.UAU.Comp.Enums
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Services.Interface
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports uauadodb

Namespace Gerenciadores
Partial Public Class GerRenegociacao

    ''' <summary>
    ''' Returns a renegotiation DTO filled from the sale identified by company, obra and sale
    ''' number. If no sale matches, the DTO is returned with only its default values, so callers
    ''' cannot tell "not found" from the result alone.
    ''' </summary>
    Public Function PreencherDtoDaVendaRenegociada(empresa As Integer, obra As String, numeroVenda As Integer) As DTOAssistenteRenegociacao

        Dim repositorioVenda = New Talledex.UAU.Comp.GerVenda
        Dim dadosBanco As New DataSet
        Dim dtoRenegociacao = New DTOAssistenteRenegociacao
        Dim listaVendas As New List(Of Venda)
        Dim objTradutora = New Tradutora
        Dim dadosVenda As Recordset = New Recordset
        Dim repositorioPessoa = New Repositorio.Pessoas
        Dim dadosVendaCliente = New DTOAssistenteVendaCliente
        Dim dadosFinancSubconsig As Recordset = New Recordset

        Try

            ' Only the current row of the recordset is read and there is no MoveNext, so if the
            ' key matched several rows the first one would win.
            dadosVenda = repositorioVenda.ConsultarVenda(empresa, obra, numeroVenda)

            ' EOF right after the query means no matching sale, and every assignment below is
            ' skipped.
            If Not dadosVenda.EOF Then
                dadosVendaCliente.CodigoCliente = dadosVenda.Fields("Cliente_Ven").Value
                ' Only the client code comes from the sale row; the client object is added with no
                ' other data filled in here.
                dtoRenegociacao.AdicionarCliente(dadosVendaCliente)
                ' A freshly loaded sale starts with this flag off, so later steps can tell whether
                ' the user changed a due date during the renegotiation.
                dtoRenegociacao.AlterouDataVencimentoParcela = False
                ' The columns from here through the Parametros block are copied with no DBNull
                ' test, unlike the guarded assignments further down, so they are expected never to
                ' be null in the sale row.
                dtoRenegociacao.Obra = dadosVenda.Fields("Obra_Ven").Value
                dtoRenegociacao.Empresa = dadosVenda.Fields("Empresa_ven").Value
                dtoRenegociacao.NumeroVenda = dadosVenda.Fields("Num_Ven").Value
                dtoRenegociacao.ObraFiscal = dadosVenda.Fields("ObraFiscal_Ven").Value
                dtoRenegociacao.TipoDeVenda = dadosVenda.Fields("TipoVenda_Ven").Value
                dtoRenegociacao.DataDeCadastro = dadosVenda.Fields("DataCad_Ven").Value
                dtoRenegociacao.DiaDoRepasse = dadosVenda.Fields("DiaRepasse_Ven").Value
                dtoRenegociacao.TipoDeFianca = dadosVenda.Fields("TipoFianca_ven").Value
                dtoRenegociacao.ValorDescontoImposto = dadosVenda.Fields("ValDescontoImposto_ven").Value
                dtoRenegociacao.ValorPrestacaoDeServicos = dadosVenda.Fields("ValPrestServico_ven").Value
                dtoRenegociacao.ValorProvisaoCurtoBaixa = dadosVenda.Fields("ValProvisaoCurtoBaixa_ven").Value
                dtoRenegociacao.ValorProvisaoLongoBaixa = dadosVenda.Fields("ValProvisaoLongoBaixa_ven").Value

                dtoRenegociacao.Parametros.CobrarJurosAnual = dadosVenda.Fields("JurosAnual_ven").Value
                dtoRenegociacao.Parametros.CarenciaAtraso = dadosVenda.Fields("CarenciaAtraso_Ven").Value
                dtoRenegociacao.Parametros.CobrarTaxaDeBoleto = dadosVenda.Fields("CobrarTaxaBol_Ven").Value
                dtoRenegociacao.Parametros.AnteciparCorrecao = dadosVenda.Fields("AntecipaCorrecao_ven").Value
                dtoRenegociacao.Parametros.CorrecaoCrescente = dadosVenda.Fields("CorrecaoCrescente_ven").Value
                dtoRenegociacao.Parametros.PossuiCorrecaoPorAtraso = dadosVenda.Fields("CorrecaoAtr_Ven").Value
                dtoRenegociacao.Parametros.CobrarMultaFracionada = dadosVenda.Fields("MultaFracionada_ven").Value
                dtoRenegociacao.Parametros.PossuiCorrecaoProRata = dadosVenda.Fields("CorrecaoProRata_Ven").Value

                dtoRenegociacao.Parametros.PeriodoCobrancaDeJuros = dadosVenda.Fields("PeriodoMesJuros_ven").Value
                dtoRenegociacao.Parametros.AnteciparJurosLinear = dadosVenda.Fields("AntecipaJurosLinear_ven").Value
                dtoRenegociacao.Parametros.CobrarJurosPosChave = dadosVenda.Fields("CobrarJurosRecPosChave_ven").Value
                dtoRenegociacao.Parametros.CobrarJurosPorAtrasoMensal = dadosVenda.Fields("JuroAtrasoMensal_ven").Value
                dtoRenegociacao.Parametros.ZerarCorrecaoNegativa = dadosVenda.Fields("ZerarCorrecaoNegativa_ven").Value
                dtoRenegociacao.Parametros.QuantidadeMesesRetroagirCorrecao = dadosVenda.Fields("RetroagirIdx_Ven").Value
                dtoRenegociacao.Parametros.DiasCarenciaCorrecaoPorAtraso = dadosVenda.Fields("CarenciaAtrasoCorrecao_ven").Value
                dtoRenegociacao.Parametros.AnteciparCorrecaoProximoPeriodo = dadosVenda.Fields("AnteciparCorrecaoProxPer_ven").Value
                dtoRenegociacao.Parametros.CobrarCorrecaoMaisProrataMesRecebimento = dadosVenda.Fields("CorrecaoAtrasoPerson_ven").Value

                dtoRenegociacao.CRM.Atividade = dadosVenda.Fields("Atividade_ven").Value

                dtoRenegociacao.Fiscal.ValorProvisaoCurto = dadosVenda.Fields("ValProvisaoCurto_Ven").Value
                dtoRenegociacao.Fiscal.ValorProvisaoLongo = dadosVenda.Fields("ValProvisaoLongo_Ven").Value
                ' The stored flag is turned into 1 or 0. IIf evaluates both branches and returns
                ' Object, so the value is converted again when it is assigned to the property.
                dtoRenegociacao.Fiscal.EnviarSpedPisCofins = IIf(dadosVenda.Fields("SPEDPisCofins_ven").Value, 1, 0)
                dtoRenegociacao.Fiscal.TributadoPeloRet = dadosVenda.Fields("RET_ven").Value
                ' A null RET number leaves TributacaoRET at its default instead of writing DBNull
                ' into it. The same guard is used for every optional column below.
                If Not DBNull.Value.Equals(dadosVenda.Fields("NumRet_ven").Value) Then dtoRenegociacao.Fiscal.TributacaoRET = dadosVenda.Fields("NumRet_ven").Value
                dtoRenegociacao.Fiscal.ValorProvisaoCurtoCessao = dadosVenda.Fields("ValProvisaoCurtoCessao_ven").Value
                dtoRenegociacao.Fiscal.ValorProvisaoLongoCessao = dadosVenda.Fields("ValProvisaoLongoCessao_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("NumCsf_ven").Value) Then dtoRenegociacao.Fiscal.CodigoServico = dadosVenda.Fields("NumCsf_ven").Value

                ' Each optional column is tested against DBNull before assignment, so a null in
                ' the database leaves the DTO property at whatever value it was initialised with.
                If Not DBNull.Value.Equals(dadosVenda.Fields("User_Ven").Value) Then dtoRenegociacao.Usuario = dadosVenda.Fields("User_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("Data_Ven").Value) Then dtoRenegociacao.DataDaVenda = dadosVenda.Fields("Data_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("Status_Ven").Value) Then dtoRenegociacao.StatusVenda = dadosVenda.Fields("Status_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("Desconto_Ven").Value) Then dtoRenegociacao.Desconto = dadosVenda.Fields("Desconto_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("Acrescimo_Ven").Value) Then dtoRenegociacao.Acrescimo = dadosVenda.Fields("Acrescimo_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("Vendedor_Ven").Value) Then dtoRenegociacao.CodigoVendedor = dadosVenda.Fields("Vendedor_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("ValFianca_ven").Value) Then dtoRenegociacao.ValorDaFianca = dadosVenda.Fields("ValFianca_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("DataFianca_ven").Value) Then dtoRenegociacao.DataDaFianca = dadosVenda.Fields("DataFianca_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("Txt1Fianca_ven").Value) Then dtoRenegociacao.DadosDaFianca1 = dadosVenda.Fields("Txt1Fianca_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("Txt2Fianca_ven").Value) Then dtoRenegociacao.DadosDaFianca2 = dadosVenda.Fields("Txt2Fianca_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("Txt3Fianca_ven").Value) Then dtoRenegociacao.DadosDaFianca3 = dadosVenda.Fields("Txt3Fianca_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("DataBaseResiduo_Ven").Value) Then dtoRenegociacao.DataBaseResiduo = dadosVenda.Fields("DataBaseResiduo_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("ValSegIncendio_ven").Value) Then dtoRenegociacao.ValorSeguroIncendio = dadosVenda.Fields("ValSegIncendio_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("CapProvisaoCurto_Ven").Value) Then dtoRenegociacao.CapProvisaoCurto = dadosVenda.Fields("CapProvisaoCurto_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("CapProvisaoLongo_Ven").Value) Then dtoRenegociacao.CapProvisaoLongo = dadosVenda.Fields("CapProvisaoLongo_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("NomeSegIncendio_ven").Value) Then dtoRenegociacao.NomeSeguroIncendio = dadosVenda.Fields("NomeSegIncendio_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("PlanoIndexador_ven").Value) Then dtoRenegociacao.PossuiPlanoIndexador = dadosVenda.Fields("PlanoIndexador_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("ApoliceSegIncendio_ven").Value) Then dtoRenegociacao.ApoliceSeguroIncendio = dadosVenda.Fields("ApoliceSegIncendio_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("CapProvisaoCurtoBaixa_ven").Value) Then dtoRenegociacao.CapProvisaoCurtoBaixa = dadosVenda.Fields("CapProvisaoCurtoBaixa_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("CapProvisaoLongoBaixa_ven").Value) Then dtoRenegociacao.CapProvisaoLongoBaixa = dadosVenda.Fields("CapProvisaoLongoBaixa_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("DataVencSegIncendio_ven").Value) Then dtoRenegociacao.DataVencimentoSeguroIncendio = dadosVenda.Fields("DataVencSegIncendio_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("HistLancBaixaProvisao_ven").Value) Then dtoRenegociacao.HistoricoLancamentoBaixaProvisao = dadosVenda.Fields("HistLancBaixaProvisao_ven").Value
                ' The fine is stored as a fraction and the DTO holds a percentage. A stored 0.02
                ' becomes 2.0 here.
                If Not DBNull.Value.Equals(dadosVenda.Fields("Multa_Ven").Value) Then dtoRenegociacao.Parametros.Multa = dadosVenda.Fields("Multa_Ven").Value * 100.0
                If Not DBNull.Value.Equals(dadosVenda.Fields("GerarResiduo_Ven").Value) Then dtoRenegociacao.Parametros.GerarResiduo = dadosVenda.Fields("GerarResiduo_Ven").Value
                ' Late-payment interest uses the same scale: a stored 0.01 becomes 1.0 percent in
                ' PercentualJurosAtraso.
                If Not DBNull.Value.Equals(dadosVenda.Fields("Juros_Ven").Value) Then dtoRenegociacao.Parametros.PercentualJurosAtraso = dadosVenda.Fields("Juros_Ven").Value * 100.0
                If Not DBNull.Value.Equals(dadosVenda.Fields("ReajusteAnual_Ven").Value) Then dtoRenegociacao.Parametros.PossuiReajusteAnual = dadosVenda.Fields("ReajusteAnual_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("PeriodoMesReajuste_ven").Value) Then dtoRenegociacao.Parametros.PeriodoDeReajuste = dadosVenda.Fields("PeriodoMesReajuste_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("JurContrato_ven").Value) Then dtoRenegociacao.Parametros.ContinuarCobrandoJurosContratualAoAtrasarParcela = dadosVenda.Fields("JurContrato_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("CodDvg_Ven").Value) Then dtoRenegociacao.CRM.CodigoDeDivulgacao = dadosVenda.Fields("CodDvg_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("NumFin_Ven").Value) Then dtoRenegociacao.CRM.CodigoDeFinalidade = dadosVenda.Fields("NumFin_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("ContratoCEF_Ven").Value) Then dtoRenegociacao.CRM.ContratoCaixaEconomicaFederal = dadosVenda.Fields("ContratoCEF_Ven").Value

                ' The financing data sits in a separate query keyed by the same company, obra and
                ' sale number. It runs only when the sale itself was found.
                dadosFinancSubconsig = repositorioVenda.ConsultarVendaFinanciamentoImobiliario(empresa, obra, numeroVenda)
                ' A sale without financing returns an empty recordset; the CRM financing fields
                ' then keep their defaults and no error is raised.
                If Not dadosFinancSubconsig.EOF Then
                    If Not DBNull.Value.Equals(dadosFinancSubconsig.Fields("DataAssinatura_vfi").Value) Then dtoRenegociacao.CRM.DataAssinaturaContrato = dadosFinancSubconsig.Fields("DataAssinatura_vfi").Value
                    If Not DBNull.Value.Equals(dadosFinancSubconsig.Fields("ValorFinanciado_vfi").Value) Then dtoRenegociacao.CRM.ValorFinanciamento = dadosFinancSubconsig.Fields("ValorFinanciado_vfi").Value
                    If Not DBNull.Value.Equals(dadosFinancSubconsig.Fields("ValorPreFinanciamento_vfi").Value) Then dtoRenegociacao.CRM.ValorPreFinanciamento = dadosFinancSubconsig.Fields("ValorPreFinanciamento_vfi").Value
                End If

                ' The accounting history texts go into the Fiscal group, next to the provision
                ' values set earlier.
                If Not DBNull.Value.Equals(dadosVenda.Fields("HistLanc_ven").Value) Then dtoRenegociacao.Fiscal.HistoricoLancamentoContabilVenda = dadosVenda.Fields("HistLanc_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("HistLancRec_ven").Value) Then dtoRenegociacao.Fiscal.HistoricoLancamentoContabilParcela = dadosVenda.Fields("HistLancRec_ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("HistLancJurosCorrecao_ven").Value) Then dtoRenegociacao.Fiscal.HistoricoLancamentoContabilJurosCorrecao = dadosVenda.Fields("HistLancJurosCorrecao_ven").Value

                If Not DBNull.Value.Equals(dadosVenda.Fields("DataFimContrato_Ven").Value) Then dtoRenegociacao.Cobranca.DataFimContrato = dadosVenda.Fields("DataFimContrato_Ven").Value
                If Not DBNull.Value.Equals(dadosVenda.Fields("DataIniContrato_Ven").Value) Then dtoRenegociacao.Cobranca.DataInicioContrato = dadosVenda.Fields("DataIniContrato_Ven").Value
                ' This flag is read with no DBNull test and converted to 1 or 0 like the SPED flag
                ' above. A null in this column would reach IIf as DBNull rather than as a boolean.
                dtoRenegociacao.Cobranca.UtilizarDescontoUltimaParcela = IIf(dadosVenda.Fields("UtilizarDescUltimaParc_ven").Value, 1, 0)
            End If

            ' The same DTO instance is returned whether or not the sale was found.
            Return dtoRenegociacao

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so
            ' database errors reach the caller as they were raised.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the raw tax rows of one sale as an ADO Recordset. Each row pairs a contract discount
    ''' code with its percentage, base value, tax value, CAP and accounting history, and adds that
    ''' code's description.
    ''' </summary>
    Public Function ConsultarImpostosVenda(empresa As Integer, obra As String, numeroVenda As Integer) As Recordset

        Dim sql As New StringBuilder
        Dim repVendaImposto As New Repositorio.VendaImposto
        Try

            With sql
                ' ValImposto_vimp appears twice in the column list, so the returned recordset
                ' carries that value in two fields.
                .Append(" SELECT CodDescCon_vimp, PorcImposto_vimp, ValBase_vimp, ValImposto_vimp, CAP_vimp, Descr_DescCon, HistLanc_vimp, ValImposto_vimp")
                .Append(" FROM VendaImposto")
                ' The INNER JOIN keeps only tax rows whose CodDescCon_vimp has a matching
                ' DescontoContrato row. Tax lines pointing at a missing code are left out of the
                ' result.
                .Append(" INNER JOIN DescontoContrato ON DescontoContrato.Cod_DescCon = VendaImposto.CodDescCon_vimp")
                ' The company and sale number are integers, so they are written into the SQL text
                ' as plain numbers with no quoting.
                .Append($" WHERE Empresa_vimp = {empresa}")
                ' Obra is a string literal, so each single quote is doubled to keep it inside the
                ' quotes. An obra of A'B is written as 'A''B'.
                .Append($" AND Obra_vimp = '{Replace(obra, "'", "''")}'")
                .Append($" AND NumVend_vimp = {numeroVenda}")
            End With

            ' The finished SQL string is passed as-is to LoadSqlRecordset, and its result is
            ' returned directly. A sale with no taxes gives a recordset that starts at EOF.
            Return repVendaImposto.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            ' Any failure while building or running the query reaches the caller unchanged.
            Throw
        End Try

    End Function

End Class
End Namespace
