' Builds one or two sale DTOs from an intermediation request. It validates the intermediation
' sale's model and seller, then fills a DTOAssistenteVenda from the sale model and from the
' request's clients, items, billing pattern, commissions, installments, fiscal, CRM and indexer
' data, and appends it to the caller's list. When GerarVendaPrincipal is set, it repeats the same
' validation and filling for the principal sale, and can derive the principal items from the
' intermediation units through their shared identifier. Problems are gathered as messages on one
' ResultadoExecucao: validation messages return early, while the others only keep Sucesso from
' becoming True. One GerVenda instance serves both sales and is disposed with the other managers
' in Finally.
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.ServiceModel.Description
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Utils
Imports Talledex.UAU.Injector
Imports UAUApi.Models.Venda.Intermediacao
Imports Talledex.UAU.Interfaces.Infra

Namespace Venda
    Partial Public Class VendaController
        Inherits ApiController

#Region "Methods"

        ''' <summary>
        ''' Sucesso is set to True only when no message was recorded, and the built DTOs are
        ''' delivered through dtoVendas. The caller must pass dtoVendas already created, because
        ''' only AdicionarVenda is called on it. The intermediation DTO is added before the
        ''' principal sale is validated, so an early return in the principal stage still leaves the
        ''' intermediation DTO in the list.
        ''' </summary>
        Private Function TraduzirRequestIntermediacaoEmVenda(request As UAUApi.Models.Venda.Intermediacao.IntermediacaoVendaRequest,
                                                             usuario As String,
                                                             ByRef dtoVendas As Talledex.UAU.Vendas.DTOs.DTOListaAssistenteVenda) As ResultadoExecucao
            ' One sale manager is shared by both sales for model filling, default prices,
            ' commissions, installments, provisions and indexers; its Inconsistencias are read
            ' after each commission fill.
            Dim gerLogic As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
            Dim gerParam As New GerParametroCobranca
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim mensagem = String.Empty
            ' Holds the work/company billing parameter rows, which are consulted only when the
            ' request gives no usable billing pattern.
            Dim rsPadroesObra As New Talledex.UAU.Repositorio.ParametroCobranca
            '//Etapa - Validando e traduzindo a requisição para a venda de interssiação
            Dim dtoVenda As Talledex.UAU.Vendas.DTOs.DTOAssistenteVenda
            Dim gerModeloVenda As New GerModeloVenda
            ' This recordset is reused for both sale-model lookups and later for the unit lookups
            ' when principal items are derived from intermediation items.
            Dim rsModeloVenda As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            ' The commission manager is used only to check that the seller belongs to the
            ' commission structure of the chosen commission model.
            Dim fornecedor As New Talledex.UAU.Comp.GerComissao
            Try
                ' Arguments go in the order work, company, model; an empty result means the model
                ' is not linked to the work.
                rsModeloVenda = gerModeloVenda.ConsultarModeloVenda(request.VendaIntermediacao.Obra, request.VendaIntermediacao.Empresa, request.VendaIntermediacao.ModeloVenda)
                ' An empty result and a PendAprov_mven value of 0 produce separate messages, and
                ' either one blocks the build at the message check below.
                If rsModeloVenda.EOF Then
                    resultado.AddMensagem($"O modelo de venda nº {request.VendaIntermediacao.ModeloVenda} informado na venda de intermediação não está vinculado na obra.")
                ElseIf rsModeloVenda.Fields("PendAprov_mven").Value = 0 Then
                    resultado.AddMensagem($"O modelo de venda nº {request.VendaIntermediacao.ModeloVenda} informado na venda de intermediação não está aprovado.")
                End If

                Using gerConfig As New Talledex.UAU.Comp.GerConfiguracoesUAU
                    ' The commission-control setting is compared after ToUpper, so "sim" or "Sim"
                    ' also enable the seller check, while any other value skips it.
                    Dim confControleComis As String = gerConfig.ConsultaConfigEmpresa(request.VendaIntermediacao.Empresa, "WControleComiss")
                    If confControleComis.ToUpper.Equals("SIM") Then
                        Dim existeVendedorNaEstrutura As Integer = 0
                        ' The local starts at 0, and a value of 0 after this call is reported as
                        ' the seller missing from the commission structure.
                        fornecedor.VerificaVendedorEstrutura(request.VendaIntermediacao.Empresa,
                                                            request.VendaIntermediacao.Obra,
                                                            request.VendaIntermediacao.Vendedor,
                                                            request.VendaIntermediacao.ModeloComissao,
                                                            existeVendedorNaEstrutura)
                        If existeVendedorNaEstrutura = 0 Then
                            resultado.AddMensagem($"O vendedor {request.VendaIntermediacao.Vendedor} da venda de intermediação não está na estrutura de comissão do modelo {request.VendaIntermediacao.ModeloComissao}.")
                        End If
                    End If
                End Using

                ' Model and seller failures stop here, before any DTO is built, so nothing is
                ' added to dtoVendas in that case.
                If resultado.QuantidadeMensagens > 0 Then
                    Return resultado
                End If
                dtoVenda = New Talledex.UAU.Vendas.DTOs.DTOAssistenteVenda
                '//Etapa -  Instanciando e preenchendo o objeto DTO com as informações necessárias para a venda de intermediação
                '//Etapa -  Preenchendo o objeto DTO da venda com os dados do modelo de venda
                dtoVenda = gerLogic.PreencherObjetoVendaPorUmModeloDeVenda(CType(request.VendaIntermediacao.ModeloVenda, Int16), request.DataVenda, Nothing)
                ' These assignments overwrite what the model-filled DTO carries. The request's
                ' work is used for both the work and the fiscal work, with repass day 0, today's
                ' registration date, sale type 4 and guarantee type 1.
                dtoVenda.Empresa = request.VendaIntermediacao.Empresa
                dtoVenda.Obra = request.VendaIntermediacao.Obra
                dtoVenda.CodigoVendedor = request.VendaIntermediacao.Vendedor
                dtoVenda.DataDaVenda = request.DataVenda
                dtoVenda.ObraFiscal = request.VendaIntermediacao.Obra
                dtoVenda.DiaDoRepasse = 0
                dtoVenda.DataDeCadastro = Date.Today
                dtoVenda.Usuario = usuario
                dtoVenda.TipoDeVenda = 4
                dtoVenda.TipoDeFianca = 1

                '//Etapa -  Passando os dados dos clientes da venda de intermediação para o DTO da venda(AssistenteVenda)
                If Not request.Clientes Is Nothing AndAlso request.Clientes.Count > 0 Then
                    ' The nullable EmiteBoleto and Principal flags become 1 for True and 0 for
                    ' False or absent; a null or empty client list adds no clients.
                    For Each cliente In request.Clientes
                        dtoVenda.Clientes.Add(New Talledex.UAU.Vendas.DTOs.DTOAssistenteVendaCliente() With {
                    .CodigoCliente = cliente.Codigo,
                    .EmitirBoleto = If(cliente.EmiteBoleto.HasValue, If(cliente.EmiteBoleto.Value, 1, 0), 0),
                    .PercentualDoTitular = cliente.PercentualTitular,
                    .Principal = If(cliente.Principal.HasValue, If(cliente.Principal.Value, 1, 0), 0),
                    .TipoDeCliente = cliente.TipoCliente
                })
                    Next
                End If

                '//Etapa -  Verificando se todos os itens da requisição da venda de intermediação foram preenchidos
                If request.VendaIntermediacao.Itens Is Nothing Then
                    ' A missing item list is only reported. The build goes on to the end, so
                    ' Sucesso stays short of True but this DTO is still added to the list.
                    resultado.AddMensagem($"Os itens da venda de intermediação não foram preenchidos na requisição.")
                Else


                    '//Etapa -  Passando os dados dos itens da venda de intermediação para o DTO da venda(AssistenteVenda)
                    '//Caso o preço do item não seja preenchido, é consultado o preço padrão do item na unidade
                    For Each produto As UAUApi.Models.Venda.Intermediacao.ProdutoRequest In request.VendaIntermediacao.Itens
                        ' A price of exactly 0 triggers the default-price lookup, with 1 as its
                        ' seventh argument. The rounded result is written back into the request
                        ' item, and principal items later copied from intermediation items reuse
                        ' this looked-up price.
                        If (produto.Preco = 0) Then
                            produto.Preco = Math.Round(gerLogic.PreencherPrecoProduto(dtoVenda.Empresa, dtoVenda.Obra, produto.Codigo, produto.Personalizacao, usuario, dtoVenda.DataDaVenda, 1, produto.Contrato), 2)
                        End If

                        ' The price is rounded to two decimals again, so a requested 1234.567
                        ' becomes 1234.57; quantity, commission percentage and contract pass
                        ' through unchanged.
                        dtoVenda.ItensVenda.Add(New Talledex.UAU.Vendas.DTOs.DTOAssistenteVendaItemVenda With {
                    .CodigoProduto = produto.Codigo,
                    .CodigoPersonalizacao = produto.Personalizacao,
                    .Preco = Math.Round(produto.Preco, 2),
                    .Quantidade = produto.Quantidade,
                    .PercentualComissao = produto.PercentualComissao,
                    .Contrato = produto.Contrato
                })
                    Next
                End If
                '//Etapa - Verificando se existe itens na venda de intermediação com o preço do produto zerado
                If dtoVenda.ItensVenda.Any(Function(i) Math.Round(i.Preco, 2) <= 0) Then
                    ' Rounding happens before the comparison, so a price such as 0.004 counts as
                    ' zero; negative prices are flagged as well.
                    resultado.AddMensagem($"Existem itens na venda de intermediação com o preço do produto zerado devido a não ter sido informado na requisição e não possuir preço padrão no produto.")
                End If

                '//Etapa - Verificando se o padrão de cobrança foi informado na requisição da venda de intermediação
                'Se não for informado, é consultado o parâmetro de cobrança da obra 
                If request.VendaIntermediacao.DadosCobranca Is Nothing Then
                    ' With no billing data, the pattern comes from Num_pcb in the first row of the
                    ' work/company parameter. If there is no row, the DTO keeps the pattern it
                    ' already had.
                    rsPadroesObra = gerParam.ConsultaParametroCobrancaObra(CInt(request.VendaIntermediacao.Empresa), request.VendaIntermediacao.Obra, GerParametroCobranca.EnumParamObra.ObraEmpresa)
                    If Not rsPadroesObra.DefaultView.EOF Then
                        dtoVenda.Cobranca.PadraoDeCobrancaDaVenda = rsPadroesObra.DefaultView.Fields("Num_pcb").Value
                    End If
                Else
                    ' A DadosCobranca without a pattern value falls back to the same parameter
                    ' lookup as the null case.
                    If Not request.VendaIntermediacao.DadosCobranca.PadraoCobranca.HasValue Then
                        rsPadroesObra = gerParam.ConsultaParametroCobrancaObra(CInt(request.VendaIntermediacao.Empresa), request.VendaIntermediacao.Obra, GerParametroCobranca.EnumParamObra.ObraEmpresa)
                        If Not rsPadroesObra.DefaultView.EOF Then
                            dtoVenda.Cobranca.PadraoDeCobrancaDaVenda = rsPadroesObra.DefaultView.Fields("Num_pcb").Value
                        End If
                    ElseIf request.VendaIntermediacao.DadosCobranca.PadraoCobranca.HasValue Then
                        ' Only a positive pattern overrides. A value of 0 or less leaves the
                        ' existing pattern and does not consult the parameter either.
                        If request.VendaIntermediacao.DadosCobranca.PadraoCobranca.Value > 0 Then
                            dtoVenda.Cobranca.PadraoDeCobrancaDaVenda = request.VendaIntermediacao.DadosCobranca.PadraoCobranca.Value
                        End If
                    End If
                End If

                '//Etapa - Preenchendo as comissões no objeto da venda DTO
                gerLogic.PreencherComissoesNoObjetoDaVenda(dtoVenda, request.VendaIntermediacao.ModeloComissao, request.VendaIntermediacao.ModeloVenda, usuario)

                ' Commission inconsistencies are joined with commas and assigned to Mensagem
                ' directly rather than through AddMensagem; the principal stage assigns this
                ' property again from the same manager.
                If gerLogic.Inconsistencias.Any Then
                    resultado.Mensagem = String.Join(",", gerLogic.Inconsistencias)
                End If

                '//Etapa - Preenchendo as parcelas da venda de intermediação
                If request.VendaIntermediacao.Parcelas Is Nothing OrElse request.VendaIntermediacao.Parcelas.Count = 0 Then
                    ' The amount passed is the commission base minus the commissions with
                    ' TipoDePagamento 0, rounded to two decimals. Each item's base is
                    ' Preco*Quantidade/100*PercentualComissao, evaluated left to right. For
                    ' example, one item of 200000 at quantity 1 and 5 percent gives 10000, and
                    ' with 2000 of type-0 commissions the installments receive 8000.
                    gerLogic.PreencherParcelasPeloModeloVenda(dtoVenda,
                                                      request.VendaIntermediacao.ModeloVenda,
                                                      Math.Round(dtoVenda.ItensVenda.Sum(Function(i) i.Preco * i.Quantidade / 100 * i.PercentualComissao) - dtoVenda.Comissoes.Where(Function(c) c.TipoDePagamento = 0).Sum(Function(c) c.ValorDaComissao), 2))
                Else
                    ' Explicit installments are translated instead; the result is converted with
                    ' ToString, and any non-empty text becomes a message.
                    mensagem = TraduzParcelasParaDTOVenda(request.VendaIntermediacao, dtoVenda).ToString

                    If Not String.IsNullOrEmpty(mensagem) Then
                        resultado.AddMensagem(mensagem)
                    End If
                End If
                '//Etapa - Preenchendo as informações fiscais da venda de intermediação
                If request.VendaIntermediacao.DadosFiscais Is Nothing Then
                    ' Without fiscal data, both provisions are computed from the installments
                    ' already on the DTO, so this must run after the installment step. Each
                    ' installment is projected into a Venda.Parcela whose confirmed principal is
                    ' the sum of its receipts' ValorPercentualDoPrincipalConfirmado, or 0 when
                    ' Recebimentos is Nothing. The sale date and the same literal codes go to both
                    ' calculations.
                    dtoVenda.Fiscal.ValorProvisaoCurto = gerLogic.CalcularValorCurtoPrazo(dtoVenda.Parcelas.Select(Function(p) New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela With {.TipoParcela = p.TipoParcela, .DataVencimento = p.DataVencimento, .ValorPrincipal = p.ValorPrincipal, .ValorPrincipalConfirmado = If(p.Recebimentos Is Nothing, 0, p.Recebimentos.Sum(Function(r) r.ValorPercentualDoPrincipalConfirmado))}), dtoVenda.DataDaVenda, "0", "1", "2", "A", "R")
                    dtoVenda.Fiscal.ValorProvisaoLongo = gerLogic.CalcularValorLongoPrazo(dtoVenda.Parcelas.Select(Function(p) New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela With {.TipoParcela = p.TipoParcela, .DataVencimento = p.DataVencimento, .ValorPrincipal = p.ValorPrincipal, .ValorPrincipalConfirmado = If(p.Recebimentos Is Nothing, 0, p.Recebimentos.Sum(Function(r) r.ValorPercentualDoPrincipalConfirmado))}), dtoVenda.DataDaVenda, "0", "1", "2", "A", "R")
                Else
                    mensagem = String.Empty
                    ' Fiscal data from the request is translated instead, and a non-empty return
                    ' is recorded as a message.
                    mensagem = TraduzDadosFiscaisParaDTOVenda(request.VendaIntermediacao, dtoVenda)

                    If Not String.IsNullOrEmpty(mensagem) Then
                        resultado.AddMensagem(mensagem)
                    End If
                End If

                '//Etapa - Preenchendo as informações do relacionamento(CRM) da venda de intermediação
                If Not request.VendaIntermediacao.DadosRelacionamento Is Nothing Then
                    ' The intermediation sale forwards GerarVendaPrincipal to the CRM translation,
                    ' while the principal sale always passes False.
                    TraduzDadosCRMParaDTOVenda(request.VendaIntermediacao, dtoVenda, request.GerarVendaPrincipal)
                End If

                '//Etapa - Preenchendo as informações relacionadas a cobrança na venda de intermediação
                If Not request.VendaIntermediacao.DadosCobranca Is Nothing Then
                    ' The billing translation runs after the billing pattern has been chosen
                    ' above, and it receives the sale date and user.
                    TraduzDadosCobrancaParaDTOVenda(request.VendaIntermediacao, dtoVenda, request.DataVenda, usuario)
                End If

                '//Etapa - Preenchendo os planos indexadores da venda de intermediação conforme o modelo de venda informado
                mensagem = gerLogic.PreencherPlanoIndexadorPeloModeloVenda(request.VendaIntermediacao.ModeloVenda, dtoVenda).ToString

                ' Indexer plans always come from the sale model, and any non-empty text from that
                ' fill is recorded as a message.
                If Not String.IsNullOrEmpty(mensagem) Then
                    resultado.AddMensagem(mensagem)
                End If

                '//Etapa - Passando os dados da venda de intermediação para o DTO da venda(AssistenteVenda) e adicionando na lista de vendas
                dtoVenda.StatusVenda = IIf(dtoVenda.Parcelas.Any(Function(p) p.ParcelaRecebida = 0), 0, 3)
                ' The status above is 0 when any installment has ParcelaRecebida 0 and 3
                ' otherwise, which includes a sale with no installments. The service value, set
                ' only on the intermediation sale, is the plain item total: two items of 1500.50
                ' at quantity 2 give 6002.00.
                dtoVenda.ValorPrestacaoDeServicos = Math.Round(dtoVenda.ItensVenda.Sum(Function(i) i.Preco * i.Quantidade), 2)
                ' The DTO is added even when messages were recorded in the steps above, so callers
                ' must check Sucesso rather than the list's contents.
                dtoVendas.AdicionarVenda(dtoVenda)

                ' The principal sale is built only when requested. It repeats the model and seller
                ' validation against VendaPrincipal's company, work and models.
                If request.GerarVendaPrincipal Then
                    rsModeloVenda = New UAUADODB.RecordsetClass
                    rsModeloVenda = gerModeloVenda.ConsultarModeloVenda(request.VendaPrincipal.Obra, request.VendaPrincipal.Empresa, request.VendaPrincipal.ModeloVenda)
                    If rsModeloVenda.EOF Then
                        resultado.AddMensagem($"O modelo de venda nº {request.VendaPrincipal.ModeloVenda} informado na venda principal não está vinculado na obra.")
                    ElseIf rsModeloVenda.Fields("PendAprov_mven").Value = 0 Then
                        resultado.AddMensagem($"O modelo de venda nº {request.VendaPrincipal.ModeloVenda} informado na venda principal não está aprovado.")
                    End If

                    Using gerConfig As New Talledex.UAU.Comp.GerConfiguracoesUAU
                        Dim confControleComis As String = gerConfig.ConsultaConfigEmpresa(request.VendaPrincipal.Empresa, "WControleComiss")
                        If confControleComis.ToUpper.Equals("SIM") Then
                            Dim existeVendedorNaEstrutura As Integer = 0
                            fornecedor.VerificaVendedorEstrutura(request.VendaPrincipal.Empresa,
                                                                request.VendaPrincipal.Obra,
                                                                request.VendaPrincipal.Vendedor,
                                                                request.VendaPrincipal.ModeloComissao,
                                                                existeVendedorNaEstrutura)
                            If existeVendedorNaEstrutura = 0 Then
                                resultado.AddMensagem($"O vendedor {request.VendaPrincipal.Vendedor} da venda principal não está na estrutura de comissão do modelo {request.VendaPrincipal.ModeloComissao}.")
                            End If
                        End If
                    End Using

                    ' This check counts every message recorded so far, including intermediation
                    ' ones such as a zero price or an installment error, so any of them keeps the
                    ' principal DTO from being built.
                    If resultado.QuantidadeMensagens > 0 Then
                        Return resultado
                    End If
                    fornecedor = Nothing

                    dtoVenda = New Talledex.UAU.Vendas.DTOs.DTOAssistenteVenda
                    '//Etapa -  Instanciando e preenchendo o objeto DTO com as informações necessárias para a venda principal
                    '//Etapa -  Preenchendo o objeto DTO da venda com os dados do modelo de venda
                    dtoVenda = gerLogic.PreencherObjetoVendaPorUmModeloDeVenda(CType(request.VendaPrincipal.ModeloVenda, Int16), request.DataVenda, Nothing)
                    ' The same overwriting applies as for the intermediation DTO, but with sale
                    ' type 0 and the principal's company, work and seller; the clients come from
                    ' the same request list.
                    dtoVenda.Empresa = request.VendaPrincipal.Empresa
                    dtoVenda.Obra = request.VendaPrincipal.Obra
                    dtoVenda.CodigoVendedor = request.VendaPrincipal.Vendedor
                    dtoVenda.DataDaVenda = request.DataVenda
                    dtoVenda.ObraFiscal = request.VendaPrincipal.Obra
                    dtoVenda.DiaDoRepasse = 0
                    dtoVenda.DataDeCadastro = Date.Today
                    dtoVenda.Usuario = usuario
                    dtoVenda.TipoDeVenda = 0
                    dtoVenda.TipoDeFianca = 1

                    '//Etapa -  Passando os dados dos clientes da venda de intermediação para o DTO da venda(AssistenteVenda)
                    If Not request.Clientes Is Nothing AndAlso request.Clientes.Count > 0 Then
                        For Each cliente In request.Clientes
                            dtoVenda.Clientes.Add(New Talledex.UAU.Vendas.DTOs.DTOAssistenteVendaCliente() With {
                                .CodigoCliente = cliente.Codigo,
                                .EmitirBoleto = If(cliente.EmiteBoleto.HasValue, If(cliente.EmiteBoleto.Value, 1, 0), 0),
                                .PercentualDoTitular = cliente.PercentualTitular,
                                .Principal = If(cliente.Principal.HasValue, If(cliente.Principal.Value, 1, 0), 0),
                                .TipoDeCliente = cliente.TipoCliente
                            })
                        Next
                    End If

                    '//Etapa -  Passando os dados da venda de intermediação para a definição dos itens da venda principal.
                    ' Caso não seja informado os itens da venda principal, é preenchido com os itens da venda de intermediação
                    If request.VendaPrincipal.Itens Is Nothing OrElse request.VendaPrincipal.Itens.Count = 0 Then
                        ' With no principal items, each intermediation item is mapped to a unit of
                        ' the principal company through the unit identifier. First its unit is
                        ' looked up in the intermediation company with 4 as the second argument.
                        ' Then a unit with that identifier and the item's quantity is searched in
                        ' the principal company, with product and personalization passed as 0.
                        rsModeloVenda = New UAUADODB.RecordsetClass
                        Dim codigoIdentificadorUnidade As String
                        Using gerPersonalizacoes As New GerPersonalizacoes
                            For Each imovel In request.VendaIntermediacao.Itens
                                rsModeloVenda = New UAUADODB.RecordsetClass
                                codigoIdentificadorUnidade = String.Empty

                                rsModeloVenda = gerPersonalizacoes.ConsultarUnidade(request.VendaIntermediacao.Empresa, 4, imovel.Codigo, imovel.Personalizacao)
                                ' A missing unit skips only this item, and the loop continues so
                                ' that every failing item is reported together.
                                If rsModeloVenda.EOF Then
                                    resultado.AddMensagem($"A personalização {imovel.Personalizacao} do produto {imovel.Codigo} da empresa {request.VendaIntermediacao.Empresa} não foi encontrado com status 0 - Disponível.")
                                    Continue For
                                End If
                                ' Identificador_unid is read from the first row found. An empty
                                ' value is reported, but the second lookup still runs with it.
                                codigoIdentificadorUnidade = rsModeloVenda.Fields("Identificador_unid").Value
                                If String.IsNullOrEmpty(codigoIdentificadorUnidade) Then
                                    resultado.AddMensagem($"O identificador da personalização {imovel.Personalizacao} do produto {imovel.Codigo} da empresa {request.VendaIntermediacao.Empresa} está vazio.")
                                End If
                                ' The item quantity is passed along with the identifier, and an
                                ' empty result is reported with both values.
                                rsModeloVenda = gerPersonalizacoes.ConsultarUnidade(request.VendaPrincipal.Empresa, 0, 0, 0, codigoIdentificadorUnidade, imovel.Quantidade)
                                If rsModeloVenda.EOF Then
                                    resultado.AddMensagem($"Não foi encontrada uma personalização de produto com o identificador {codigoIdentificadorUnidade}, com a quantidade {imovel.Quantidade} disponível na empresa {request.VendaPrincipal.Empresa}.")
                                Else
                                    ' Product and personalization come from Prod_udt and
                                    ' NumPer_udt of the first matching row. Price, quantity,
                                    ' commission percentage and contract are copied from the
                                    ' intermediation item, including any default price filled in
                                    ' earlier.
                                    dtoVenda.ItensVenda.Add(New Talledex.UAU.Vendas.DTOs.DTOAssistenteVendaItemVenda With {
                                    .CodigoProduto = rsModeloVenda.Fields("Prod_udt").Value,
                                    .CodigoPersonalizacao = rsModeloVenda.Fields("NumPer_udt").Value,
                                    .Preco = Math.Round(imovel.Preco, 2),
                                    .Quantidade = imovel.Quantidade,
                                    .PercentualComissao = imovel.PercentualComissao,
                                    .Contrato = imovel.Contrato})
                                End If
                            Next
                        End Using
                        ' Any unit lookup failure returns before the principal DTO is priced,
                        ' billed or added, leaving only the intermediation DTO in the list.
                        If resultado.QuantidadeMensagens > 0 Then
                            Return resultado
                        End If
                    Else
                        '//Etapa -  Passando os dados dos itens da venda principal para o DTO da venda(AssistenteVenda)
                        '//Caso o preço do item não seja preenchido, é consultado o preço padrão do item na unidade
                        For Each produto As UAUApi.Models.Venda.Intermediacao.ProdutoRequest In request.VendaPrincipal.Itens
                            ' Explicit principal items follow the intermediation rules, except
                            ' that the default-price lookup passes 0 instead of 1 as its seventh
                            ' argument.
                            If (produto.Preco = 0) Then
                                produto.Preco = Math.Round(gerLogic.PreencherPrecoProduto(dtoVenda.Empresa, dtoVenda.Obra, produto.Codigo, produto.Personalizacao, usuario, dtoVenda.DataDaVenda, 0, produto.Contrato), 2)
                            End If

                            dtoVenda.ItensVenda.Add(New Talledex.UAU.Vendas.DTOs.DTOAssistenteVendaItemVenda With {
                                    .CodigoProduto = produto.Codigo,
                                    .CodigoPersonalizacao = produto.Personalizacao,
                                    .Preco = Math.Round(produto.Preco, 2),
                                    .Quantidade = produto.Quantidade,
                                    .PercentualComissao = produto.PercentualComissao,
                                    .Contrato = produto.Contrato
                                    })
                        Next
                    End If

                    '//Etapa - Verificando se existe itens na venda principal com o preço do produto zerado
                    If dtoVenda.ItensVenda.Any(Function(i) Math.Round(i.Preco, 2) <= 0) Then
                        ' As for the intermediation sale, rounding to two decimals comes before
                        ' the zero test; prices copied from intermediation items are checked here
                        ' too.
                        resultado.AddMensagem($"Existem itens na venda principal com o preço do produto zerado devido a não ter sido informado na requisição e não possuir preço padrão no produto.")
                    End If

                    '//Etapa - Verificando se o padrão de cobrança foi informado na requisição da venda principal
                    'Se não for informado, é consultado o parâmetro de cobrança da obra principal 
                    If request.VendaPrincipal.DadosCobranca Is Nothing Then
                        ' Billing pattern selection mirrors the intermediation sale, using the
                        ' principal's company and work.
                        rsPadroesObra = gerParam.ConsultaParametroCobrancaObra(CInt(request.VendaPrincipal.Empresa), request.VendaPrincipal.Obra, GerParametroCobranca.EnumParamObra.ObraEmpresa)
                        If Not rsPadroesObra.DefaultView.EOF Then
                            dtoVenda.Cobranca.PadraoDeCobrancaDaVenda = rsPadroesObra.DefaultView.Fields("Num_pcb").Value
                        End If
                    Else
                        If Not request.VendaPrincipal.DadosCobranca.PadraoCobranca.HasValue Then
                            rsPadroesObra = gerParam.ConsultaParametroCobrancaObra(CInt(request.VendaPrincipal.Empresa), request.VendaPrincipal.Obra, GerParametroCobranca.EnumParamObra.ObraEmpresa)
                            If Not rsPadroesObra.DefaultView.EOF Then
                                dtoVenda.Cobranca.PadraoDeCobrancaDaVenda = rsPadroesObra.DefaultView.Fields("Num_pcb").Value
                            End If
                        ElseIf request.VendaPrincipal.DadosCobranca.PadraoCobranca.HasValue Then
                            If request.VendaPrincipal.DadosCobranca.PadraoCobranca.Value > 0 Then
                                dtoVenda.Cobranca.PadraoDeCobrancaDaVenda = request.VendaPrincipal.DadosCobranca.PadraoCobranca.Value
                            End If
                        End If
                    End If

                    '//Etapa - Preenchendo as comissões no objeto da venda DTO
                    gerLogic.PreencherComissoesNoObjetoDaVenda(dtoVenda, request.VendaPrincipal.ModeloComissao, request.VendaPrincipal.ModeloVenda, usuario)

                    ' Inconsistencias is read from the same GerVenda used for the intermediation
                    ' sale, and Mensagem is assigned again from it.
                    If gerLogic.Inconsistencias.Any Then
                        resultado.Mensagem = String.Join(",", gerLogic.Inconsistencias)
                    End If

                    '//Etapa - Preenchendo as parcelas da venda principal
                    If request.VendaPrincipal.Parcelas Is Nothing OrElse request.VendaPrincipal.Parcelas.Count = 0 Then
                        ' Unlike the intermediation sale, the base here is the full item total,
                        ' not a commission share. One item of 200000 at quantity 1 with 2000 of
                        ' type-0 commissions gives installments of 198000.
                        gerLogic.PreencherParcelasPeloModeloVenda(dtoVenda,
                                                          request.VendaPrincipal.ModeloVenda,
                                                          Math.Round(dtoVenda.ItensVenda.Sum(Function(i) i.Preco * i.Quantidade) - dtoVenda.Comissoes.Where(Function(c) c.TipoDePagamento = 0).Sum(Function(c) c.ValorDaComissao), 2))
                    Else
                        ' Explicit principal installments are translated with the same helper, and
                        ' a non-empty result is recorded as a message.
                        Dim mensagemParcelas = TraduzParcelasParaDTOVenda(request.VendaPrincipal, dtoVenda).ToString

                        If Not String.IsNullOrEmpty(mensagemParcelas) Then
                            resultado.AddMensagem(mensagemParcelas)
                        End If
                    End If
                    '//Etapa - Preenchendo as informações fiscais da venda principal
                    If request.VendaPrincipal.DadosFiscais Is Nothing Then
                        ' Provisions are derived exactly as for the intermediation sale, from the
                        ' principal's installments filled just above.
                        dtoVenda.Fiscal.ValorProvisaoCurto = gerLogic.CalcularValorCurtoPrazo(dtoVenda.Parcelas.Select(Function(p) New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela With {.TipoParcela = p.TipoParcela, .DataVencimento = p.DataVencimento, .ValorPrincipal = p.ValorPrincipal, .ValorPrincipalConfirmado = If(p.Recebimentos Is Nothing, 0, p.Recebimentos.Sum(Function(r) r.ValorPercentualDoPrincipalConfirmado))}), dtoVenda.DataDaVenda, "0", "1", "2", "A", "R")
                        dtoVenda.Fiscal.ValorProvisaoLongo = gerLogic.CalcularValorLongoPrazo(dtoVenda.Parcelas.Select(Function(p) New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela With {.TipoParcela = p.TipoParcela, .DataVencimento = p.DataVencimento, .ValorPrincipal = p.ValorPrincipal, .ValorPrincipalConfirmado = If(p.Recebimentos Is Nothing, 0, p.Recebimentos.Sum(Function(r) r.ValorPercentualDoPrincipalConfirmado))}), dtoVenda.DataDaVenda, "0", "1", "2", "A", "R")
                    Else
                        mensagem = String.Empty
                        mensagem = TraduzDadosFiscaisParaDTOVenda(request.VendaPrincipal, dtoVenda)

                        If Not String.IsNullOrEmpty(mensagem) Then
                            resultado.AddMensagem(mensagem)
                        End If
                    End If

                    '//Etapa - Preenchendo as informações do relacionamento(CRM) da venda principal
                    If Not request.VendaPrincipal.DadosRelacionamento Is Nothing Then
                        ' CRM data for the principal sale is translated with False as the third
                        ' argument, whatever GerarVendaPrincipal holds.
                        TraduzDadosCRMParaDTOVenda(request.VendaPrincipal, dtoVenda, False)
                    End If

                    '//Etapa - Preenchendo as informações relacionadas a cobrança na venda principal
                    If Not request.VendaPrincipal.DadosCobranca Is Nothing Then
                        TraduzDadosCobrancaParaDTOVenda(request.VendaPrincipal, dtoVenda, request.DataVenda, usuario)
                    End If

                    '//Etapa - Preenchendo os planos indexadores da venda principal conforme o modelo de venda informado
                    mensagem = gerLogic.PreencherPlanoIndexadorPeloModeloVenda(request.VendaPrincipal.ModeloVenda, dtoVenda).ToString

                    If Not String.IsNullOrEmpty(mensagem) Then
                        resultado.AddMensagem(mensagem)
                    End If

                    '//Etapa - Passando os dados da venda principal para o DTO da venda(AssistenteVenda) e adicionando na lista de vendas
                    dtoVenda.StatusVenda = IIf(dtoVenda.Parcelas.Any(Function(p) p.ParcelaRecebida = 0), 0, 3)
                    ' Status follows the same 0-or-3 rule, and ValorPrestacaoDeServicos is not
                    ' assigned for the principal sale.
                    dtoVendas.AdicionarVenda(dtoVenda)
                End If

                ' Success is decided once, after both sales. A single message from either stage
                ' keeps Sucesso from being set to True, while the DTOs already built stay in
                ' dtoVendas.
                If resultado.QuantidadeMensagens = 0 Then
                    resultado.Sucesso = True
                End If

                Return resultado
            Catch ex As Exception
                ' Exceptions are rethrown with Throw, which keeps the original stack trace, and
                ' the Finally block still runs.
                Throw
            Finally
                ' The three managers are disposed on every exit path, including early returns and
                ' exceptions; the configuration and personalization managers are disposed by their
                ' Using blocks instead.
                gerLogic.Dispose()
                gerParam.Dispose()
                gerModeloVenda.Dispose()
            End Try
        End Function
#End Region

    End Class
End Namespace
