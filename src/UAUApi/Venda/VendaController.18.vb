' These helpers of the sale controller turn parts of an incoming VendaRequest into the
' DTOAssistenteVenda used to build a sale: fiscal data, relationship (CRM) data and billing data.
' A last helper turns a DataTable of sold units into a list. Each helper fills the venda object in
' place and only sets a field when the request carries a usable value, so values already in the
' DTO stay when a field is missing. The fiscal and billing helpers create their own GerVenda (and
' GerProdutoServico) managers and dispose of them in Finally blocks. Only the fiscal helper
' reports a validation problem, by returning a message; any other error is rethrown.
Imports System.Web.Http
Imports GrapeCity.ActiveReports.Extensibility
Imports Microsoft.AspNet.WebApi.Versioning
Imports Newtonsoft.Json
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs
Imports UAU.Interfaces.Infra
Imports UAU.NotasFiscais.AppServices
Imports UAU.Reports.Services
Imports UAUApi.Models
Imports UAUApi.Models.Venda
Imports UAUApi.Models.Venda.Intermediacao
Imports UAUApi.Models.Venda.VendaIntegracao
Imports Envelope = UAU.VendasProxy.Envelope

Namespace Venda
    Partial Public Class VendaController : Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Returns String.Empty when the fiscal data was accepted, or a Portuguese message when the
        ''' fiscal service code cannot be resolved, so callers must treat any non-empty result as a
        ''' rejection. It reads venda.Parcelas and venda.DataDaVenda, so those must be filled before
        ''' this call whenever a provision value is missing from the request.
        ''' </summary>
        Private Function TraduzDadosFiscaisParaDTOVenda(ByVal vendaRequest As VendaRequest, ByRef venda As DTOAssistenteVenda) As String
            Dim gerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
            Dim gerProdutosServicos As New GerProdutoServico

            Try

                ' Creates the fiscal block when the DTO has none, so the assignments below never
                ' dereference a null Fiscal.
                If venda.Fiscal Is Nothing Then
                    venda.Fiscal = New DTOPopupFiscal()
                End If

                'valor provisao curto prazo caso venha preenchido uso o que chegou na requisição, senão faço a conta para descobrir o valor a ser gravado
                If Not vendaRequest.DadosFiscais.ProvisaoCurtoPrazo.HasValue Then
                    ' With no value in the request, the short-term provision is computed from the
                    ' installments. Each installment is projected to a business-object Parcela
                    ' whose confirmed principal is the sum of its receipts'
                    ' ValorPercentualDoPrincipalConfirmado, or 0 when Recebimentos is Nothing. The
                    ' same fixed code list is passed here and to the long-term calculation, so the
                    ' two stay consistent.
                    venda.Fiscal.ValorProvisaoCurto = gerVenda.CalcularValorCurtoPrazo(venda.Parcelas.Select(Function(p) New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela() With {.TipoParcela = p.TipoParcela,
                                                                                                   .DataVencimento = p.DataVencimento,
                                                                                                   .ValorPrincipal = p.ValorPrincipal,
                                                                                                   .ValorPrincipalConfirmado = If(p.Recebimentos Is Nothing, 0, p.Recebimentos.Sum(Function(r) r.ValorPercentualDoPrincipalConfirmado))}),
                                                                                                   venda.DataDaVenda, {"0", "1", "2", "A", "R"})
                Else
                    ' A supplied value bypasses the calculation entirely; it goes through
                    ' Double.Parse and is rounded to two decimals, so 1234.567 is stored as
                    ' 1234.57.
                    venda.Fiscal.ValorProvisaoCurto = Math.Round(Double.Parse(vendaRequest.DadosFiscais.ProvisaoCurtoPrazo.Value), 2)
                End If

                'valor provisao longo prazo caso venha preenchido uso o que chegou na requisição, senão faço a conta para descobrir o valor a ser gravado
                If Not vendaRequest.DadosFiscais.ProvisaoLongoPrazo.HasValue Then
                    ' Same projection and code list as the short-term case, sent to the long-term
                    ' calculation instead.
                    venda.Fiscal.ValorProvisaoLongo = gerVenda.CalcularValorLongoPrazo(venda.Parcelas.Select(Function(p) New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela() With {.TipoParcela = p.TipoParcela,
                                                                                                     .DataVencimento = p.DataVencimento,
                                                                                                     .ValorPrincipal = p.ValorPrincipal,
                                                                                                     .ValorPrincipalConfirmado = If(p.Recebimentos Is Nothing, 0, p.Recebimentos.Sum(Function(r) r.ValorPercentualDoPrincipalConfirmado))}),
                                                                                                     venda.DataDaVenda, {"0", "1", "2", "A", "R"})
                Else
                    ' A supplied long-term value is stored as given, rounded to two decimals like
                    ' the short-term one.
                    venda.Fiscal.ValorProvisaoLongo = Math.Round(Double.Parse(vendaRequest.DadosFiscais.ProvisaoLongoPrazo.Value), 2)
                End If

                'enviar arquivo EFD contribuição
                venda.Fiscal.EnviarSpedPisCofins = CShort(vendaRequest.DadosFiscais.EnviarEfdContribuicoes)
                'Em Tributação avaliar o Ret
                venda.Fiscal.TributadoPeloRet = vendaRequest.DadosFiscais.TributadoPeloRet

                ' The RET code is copied only when RET taxation is on and the code is positive.
                ' Otherwise TributacaoRET keeps whatever the DTO already had, while
                ' TributadoPeloRet has already been overwritten above.
                If vendaRequest.DadosFiscais.TributadoPeloRet Then
                    'Código de Ret caso informado
                    If vendaRequest.DadosFiscais.CodigoRet > 0 Then
                        venda.Fiscal.TributacaoRET = vendaRequest.DadosFiscais.CodigoRet
                    End If
                End If

                'Codigo de servico
                If Not String.IsNullOrEmpty(vendaRequest.DadosFiscais.CodigoServicoFiscal) Then
                    ' Resolves the service code sent in the request to its internal id; a result
                    ' of 0 is treated as "not found or inactive".
                    Dim idServicoFiscal As Integer = gerProdutosServicos.BuscarIdPeloCodigoDeServico(vendaRequest.DadosFiscais.CodigoServicoFiscal)

                    If idServicoFiscal = 0 Then
                        ' Returns early, so the provisions, the SPED flag and the RET data are
                        ' already written to venda.Fiscal, but the accounting histories and taxes
                        ' below are not. The message says whether the rejected sale is the
                        ' principal or the intermediation one.
                        Return $"O código de serviço fiscal {vendaRequest.DadosFiscais.CodigoServicoFiscal} informado na requisição da venda {IIf(venda.TipoDeVenda = DTOEnumDefinicoes.TipoVenda.Principal, "principal", "de intermediação")} não existe ou está inativo."
                    Else
                        venda.Fiscal.CodigoServico = idServicoFiscal
                    End If
                End If

                'Historico lancamento contabil venda
                If Not String.IsNullOrEmpty(vendaRequest.DadosFiscais.HistLancContabilVenda) Then venda.Fiscal.HistoricoLancamentoContabilVenda = vendaRequest.DadosFiscais.HistLancContabilVenda

                'Historico lancamento contabil parcela
                If Not String.IsNullOrEmpty(vendaRequest.DadosFiscais.HistLancContabilParcRecebida) Then venda.Fiscal.HistoricoLancamentoContabilParcela = vendaRequest.DadosFiscais.HistLancContabilParcRecebida

                'Historico lancamento contabil jurosCorrecao
                If Not String.IsNullOrEmpty(vendaRequest.DadosFiscais.HistLancContabilProvisao) Then venda.Fiscal.HistoricoLancamentoContabilJurosCorrecao = vendaRequest.DadosFiscais.HistLancContabilProvisao

                'Impostos
                If vendaRequest.DadosFiscais.DestacarImposto Then
                    ' When taxes must be highlighted but none were sent, defaults come from the
                    ' sale model with a base of the items' total price rounded to two decimals.
                    ' For example, items 2 × 100.25 and 1 × 50 give a base of 250.50. When
                    ' DestacarImposto is false, venda.Impostos is left untouched.
                    If vendaRequest.DadosFiscais.Impostos Is Nothing OrElse vendaRequest.DadosFiscais.Impostos.Count = 0 Then
                        venda.Impostos = gerVenda.PreencherImpostoPeloModeloVenda(vendaRequest.ModeloVenda, Math.Round(vendaRequest.Itens.Sum(Function(p) p.Preco * p.Quantidade), 2))
                    Else

                        ' Request taxes replace the whole list one-to-one, with no merge with
                        ' existing or model-derived taxes.
                        venda.Impostos = vendaRequest.DadosFiscais.Impostos.Select(Function(df) New DTOAssistenteVendaImposto() With {.Codigo = df.CodigoImposto,
                                                                                                                                        .CAP = df.Cap,
                                                                                                                                        .Aliquota = df.Aliquota,
                                                                                                                                        .ValorBase = df.ValorBase,
                                                                                                                                        .HistoricoLancamentoContabil = df.HistLancContabilImposto}).ToList()
                    End If
                End If
                ' An empty string is the success signal the caller checks for.
                Return String.Empty
            Catch ex As Exception
                ' Rethrows with the original stack trace; the Finally block still runs first.
                Throw
            Finally
                ' Runs on every exit path, including the early validation return, so both managers
                ' are always released.
                gerVenda.Dispose()
                gerProdutosServicos.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Copies relationship data only when present. That means a non-empty financing contract, a
        ''' signature date that has a value and is not the default date, positive financing and
        ''' pre-financing amounts, positive purpose and publicity codes, and an activity from 0 to
        ''' 3. Anything else leaves the CRM field as it was. A non-empty comment is appended, not
        ''' replaced, stamped with the sale's user and the current time.
        ''' </summary>
        Private Sub TraduzDadosCRMParaDTOVenda(ByVal vendaRequest As VendaRequest, ByRef venda As DTOAssistenteVenda, ByVal iraGerarVendaPrincipal As Boolean)
            Try

                ' Creates the CRM block on demand so the field assignments below do not hit a null
                ' reference.
                If venda.CRM Is Nothing Then
                    venda.CRM = New DTOPopupCrm()
                End If

                'Contrato de financiamento
                If Not String.IsNullOrEmpty(vendaRequest.DadosRelacionamento.ContratoFinanciamento) Then venda.CRM.ContratoCaixaEconomicaFederal = vendaRequest.DadosRelacionamento.ContratoFinanciamento
                'data assinatura
                If vendaRequest.DadosRelacionamento.DataAssinatura.HasValue AndAlso vendaRequest.DadosRelacionamento.DataAssinatura <> Nothing Then venda.CRM.DataAssinaturaContrato = vendaRequest.DadosRelacionamento.DataAssinatura.Value
                'Valor financiamento
                If vendaRequest.DadosRelacionamento.ValorFinanciamento > 0 Then venda.CRM.ValorFinanciamento = vendaRequest.DadosRelacionamento.ValorFinanciamento
                'Valor Pré -financiamento
                If vendaRequest.DadosRelacionamento.ValorPreFinanciamento > 0 Then venda.CRM.ValorPreFinanciamento = vendaRequest.DadosRelacionamento.ValorPreFinanciamento
                'Ramo de atividade
                If vendaRequest.DadosRelacionamento.Atividade >= 0 AndAlso vendaRequest.DadosRelacionamento.Atividade <= 3 Then venda.CRM.Atividade = CType(vendaRequest.DadosRelacionamento.Atividade, Short)
                'Comentário
                If Not String.IsNullOrEmpty(vendaRequest.DadosRelacionamento.Comentario) Then venda.AdicionarComentario(New DTOAssistenteVendaComentario() With {.Comentario = vendaRequest.DadosRelacionamento.Comentario, .Usuario = venda.Usuario, .Data = Date.Now})
                'Codigo finalidade
                If (vendaRequest.DadosRelacionamento.CodigoFinalidade > 0) Then venda.CRM.CodigoDeFinalidade = vendaRequest.DadosRelacionamento.CodigoFinalidade
                'Codigo Divulgacao
                If (vendaRequest.DadosRelacionamento.CodigoDivulgacao > 0) Then venda.CRM.CodigoDeDivulgacao = vendaRequest.DadosRelacionamento.CodigoDivulgacao

                'Dados da vinculação da venda de intermediação
                If vendaRequest.DadosRelacionamento.VendaVinculada IsNot Nothing AndAlso venda.TipoDeVenda = DTOEnumDefinicoes.TipoVenda.Intermediacao AndAlso Not iraGerarVendaPrincipal AndAlso vendaRequest.DadosRelacionamento.VendaVinculada.Empresa > 0 AndAlso Not String.IsNullOrEmpty(vendaRequest.DadosRelacionamento.VendaVinculada.Obra) AndAlso vendaRequest.DadosRelacionamento.VendaVinculada.Numero > 0 Then
                    ' The link to another sale is kept only for an intermediation sale when this
                    ' request will not also generate the principal sale, and only if company, obra
                    ' and number are all filled. It is registered with today's date and the sale's
                    ' user.
                    venda.VendaVinculada = New DTOAssistenteVendaVinculada() With {.Empresa = vendaRequest.DadosRelacionamento.VendaVinculada.Empresa, .Obra = vendaRequest.DadosRelacionamento.VendaVinculada.Obra, .Numero = vendaRequest.DadosRelacionamento.VendaVinculada.Numero, .DataDeCadastro = Date.Today, .UsuarioDeCadastro = venda.Usuario}
                End If
            Catch ex As Exception
                ' Rethrows unchanged; there is no cleanup here because this helper owns no
                ' manager.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Fills the billing block, which must already exist on venda because it is dereferenced
        ''' without a check. The contract start comes from the dataVenda argument, not from
        ''' venda.DataDaVenda.
        ''' </summary>
        Private Sub TraduzDadosCobrancaParaDTOVenda(ByVal vendaRequest As VendaRequest, ByRef venda As DTOAssistenteVenda, ByVal dataVenda As Date, ByVal usuario As String)

            Dim gerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda()

            Try

                ' Seta datas de inicio e fim do contrato
                venda.Cobranca.DataInicioContrato = dataVenda
                ' The contract end is the latest installment due date: for installments due in
                ' March, December and June of the same year, December's date is used. With no
                ' installments FirstOrDefault yields Nothing and the property access throws, so
                ' venda.Parcelas must hold at least one installment.
                venda.Cobranca.DataFimContrato = venda.Parcelas.OrderByDescending(Function(p) p.DataVencimento).
                                                               FirstOrDefault().DataVencimento

                ' Descontar valor da última parcela
                venda.Cobranca.UtilizarDescontoUltimaParcela = CShort(vendaRequest.DadosCobranca.DescontoTotalUltParcela)

                ' Destacar seguro
                If vendaRequest.DadosCobranca.DestacarSeguro Then
                    If vendaRequest.DadosCobranca.Seguros Is Nothing OrElse vendaRequest.DadosCobranca.Seguros.Count = 0 Then
                        ' With insurance highlighted but none sent, the insurance list comes from
                        ' the sale model's defaults.
                        venda.Seguros = gerVenda.PreencherSeguroPeloModeloVenda(vendaRequest.ModeloVenda)
                    Else
                        ' Sent insurance entries replace the list one-to-one; CodigoSeguro maps to
                        ' Codigo and HistLancContabilSeguro to the accounting history.
                        venda.Seguros = vendaRequest.DadosCobranca.Seguros.Select(Function(ds) New DTOAssistenteVendaSeguro() With
                        {
                            .Cnpj = ds.Cnpj,
                            .Codigo = ds.CodigoSeguro,
                            .Cap = ds.CAP,
                            .ValorBase = ds.ValorBase,
                            .Aliquota = ds.Aliquota,
                            .HistoricoLancamentoContabil = ds.HistLancContabilSeguro
                        }).ToList()
                    End If
                End If

            Catch ex As Exception
                ' Rethrows; the Finally block still disposes of the manager.
                Throw
            Finally
                ' Disposes of the manager on both success and failure.
                gerVenda.Dispose()
            End Try

        End Sub

        ''' <summary>
        ''' Builds the error text for a deposit whose data is incomplete, identifying it by
        ''' installment number, general installment number and type exactly as passed in.
        ''' </summary>
        Private Function RetornaMensagemDepositoIncorreto(ByVal numeroParcela As Integer, ByVal numeroParcelaGeral As Integer, ByVal tipo As String) As String

            Return $"Os dados de depósito da parcela nº {numeroParcela}, parc. ger. nº {numeroParcelaGeral} e tipo {tipo} não foram informados corretamente."

        End Function

        ''' <summary>
        ''' Maps each row to one UnidadeVendida, keeping row order. Every column is read by name and
        ''' turned into text, so DBNull becomes an empty string and dates and numbers use the
        ''' current culture's formatting. A column missing from the table makes the indexer throw,
        ''' which aborts the whole conversion.
        ''' </summary>
        Private Function TraduzDataTableUnidadeVendida(ByVal dtUnidades As DataTable) As List(Of UnidadeVendida)

            Dim unidades As List(Of UnidadeVendida) = New List(Of UnidadeVendida)
            Dim unidade As UnidadeVendida

            ' An empty table yields an empty list, never Nothing.
            For Each row As DataRow In dtUnidades.Rows

                ' A new object per row keeps list entries from sharing state.
                unidade = New UnidadeVendida()

                unidade.Empresa = row("Empresa_ven").ToString()
                unidade.Obra = row("Obra_Ven").ToString()
                unidade.Venda = row("Num_Ven").ToString()
                unidade.StatusVenda = row("Status_Ven").ToString()
                ' The sale date is stored as culture-formatted text, so consumers parsing it back
                ' depend on the server's culture.
                unidade.DataVenda = row("Data_Ven").ToString()
                unidade.Produto = row("Produto_Itv").ToString()
                unidade.CodPerson = row("CodPerson_Itv").ToString()
                unidade.DescPerson = row("Descricao_psc").ToString()
                unidade.EmpUnid = row("Empresa_unid").ToString()
                unidade.ProdUnid = row("Prod_unid").ToString()
                unidade.NumPerson = row("NumPer_unid").ToString()
                unidade.ObraUnid = row("Obra_unid").ToString()
                unidade.QtdeUnid = row("Qtde_unid").ToString()
                unidade.VendidoUnid = row("Vendido_unid").ToString()
                unidade.CodigoUnid = row("Codigo_Unid").ToString()
                unidade.PorcentPrUnid = row("PorcentPr_Unid").ToString()
                ' Columns C1_unid through C45_unid are copied one-to-one into the matching
                ' C1Unid…C45Unid properties.
                unidade.C1Unid = row("C1_unid").ToString()
                unidade.C2Unid = row("C2_unid").ToString()
                unidade.C3Unid = row("C3_unid").ToString()
                unidade.C4Unid = row("C4_unid").ToString()
                unidade.C5Unid = row("C5_unid").ToString()
                unidade.C6Unid = row("C6_unid").ToString()
                unidade.C7Unid = row("C7_unid").ToString()
                unidade.C8Unid = row("C8_unid").ToString()
                unidade.C9Unid = row("C9_unid").ToString()
                unidade.C10Unid = row("C10_unid").ToString()
                unidade.C11Unid = row("C11_unid").ToString()
                unidade.C12Unid = row("C12_unid").ToString()
                unidade.C13Unid = row("C13_unid").ToString()
                unidade.C14Unid = row("C14_unid").ToString()
                unidade.C15Unid = row("C15_unid").ToString()
                unidade.C16Unid = row("C16_unid").ToString()
                unidade.C17Unid = row("C17_unid").ToString()
                unidade.C18Unid = row("C18_unid").ToString()
                unidade.C19Unid = row("C19_unid").ToString()
                unidade.C20Unid = row("C20_unid").ToString()
                unidade.C21Unid = row("C21_unid").ToString()
                unidade.C22Unid = row("C22_unid").ToString()
                unidade.C23Unid = row("C23_unid").ToString()
                unidade.C24Unid = row("C24_unid").ToString()
                unidade.C25Unid = row("C25_unid").ToString()
                unidade.C26Unid = row("C26_unid").ToString()
                unidade.C27Unid = row("C27_unid").ToString()
                unidade.C28Unid = row("C28_unid").ToString()
                unidade.C29Unid = row("C29_unid").ToString()
                unidade.C30Unid = row("C30_unid").ToString()
                unidade.C31Unid = row("C31_unid").ToString()
                unidade.C32Unid = row("C32_unid").ToString()
                unidade.C33Unid = row("C33_unid").ToString()
                unidade.C34Unid = row("C34_unid").ToString()
                unidade.C35Unid = row("C35_unid").ToString()
                unidade.C36Unid = row("C36_unid").ToString()
                unidade.C37Unid = row("C37_unid").ToString()
                unidade.C38Unid = row("C38_unid").ToString()
                unidade.C39Unid = row("C39_unid").ToString()
                unidade.C40Unid = row("C40_unid").ToString()
                unidade.C41Unid = row("C41_unid").ToString()
                unidade.C42Unid = row("C42_unid").ToString()
                unidade.C43Unid = row("C43_unid").ToString()
                unidade.C44Unid = row("C44_unid").ToString()
                unidade.C45Unid = row("C45_unid").ToString()
                ' The column lookup matches this lowercase name against the table's columns in the
                ' usual DataTable way, case-insensitively when no exact match exists.
                unidade.AnexosUnid = row("anexos_unid").ToString()
                unidade.IdentificadorUnid = row("Identificador_unid").ToString()
                unidade.UsrCadUnid = row("UsrCad_unid").ToString()
                unidade.DataCadUnid = row("DataCad_unid").ToString()
                unidade.ValPrecoUnid = row("ValPreco_unid").ToString()
                unidade.FracaoIdealUnid = row("FracaoIdeal_unid").ToString()
                unidade.NumObeUnid = row("NumObe_unid").ToString()
                unidade.ObjEspelhoTopUnid = row("ObjEspelhoTop_unid").ToString()
                unidade.ObjEspelhoLeftUnid = row("ObjEspelhoLeft_unid").ToString()
                unidade.PorcentComissaoUnid = row("PorcentComissao_unid").ToString()
                unidade.CodTipProdUnid = row("CodTipProd_unid").ToString()
                unidade.NumCategStatusUnid = row("NumCategStatus_unid").ToString()
                unidade.FracaoIdealDecimalUnid = row("FracaoIdealDecimal_unid").ToString()
                ' The property is named DataEntregChavesUnid, but the column is
                ' DataEntregaChaves_unid; the names differ, so renaming either one means updating
                ' this line.
                unidade.DataEntregChavesUnid = row("DataEntregaChaves_unid").ToString()
                ' The receipt-recognition date comes from DataReconhecimentoReceitaMapa_unid,
                ' again under a shorter property name.
                unidade.DataRecReceitaMapaUnid = row("DataReconhecimentoReceitaMapa_unid").ToString()
                unidade.UnidadeVendidaDacao = row("UnidadeVendidaDacao_unid").ToString()

                unidades.Add(unidade)

            Next

            ' The list holds exactly one entry per row in dtUnidades.
            Return unidades

        End Function

    End Class

End Namespace
