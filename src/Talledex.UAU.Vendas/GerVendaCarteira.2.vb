' Keeps a temporary renegotiation table and builds a new sale from a sale model. The table's name
' and column definitions come from TabTempRenegociacao and CamposTabTempRenegociacao.
' CriaTabTempRenegociacao must run first, because it drops and recreates the table empty. The
' insert, remove and lookup methods then work on rows keyed by company, obra, sale, parcel,
' generated parcel and type. GerarVendaPorModeloVenda fills one assistant sale DTO with its
' parcels, client, item and comment, then hands it to GerVenda for saving.
Imports UAUADODB
Imports Talledex.UAU.ArquivosLayout
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Recebimentos
Imports System.Text
Imports Talledex.UAU.Recebimentos.Interfaces
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.ContratosVendas.Proxy
Imports Talledex.UAU.Helpers

Partial Public Class GerVendaCarteira
    Implements IRenegVendaCarteiraProxy

    ''' <summary>
    ''' Calling this again wipes any rows already in the table, since the table is always dropped
    ''' before it is created.
    ''' </summary>
    Public Sub CriaTabTempRenegociacao()
        Dim objVendaCarteira As New Repositorio.VendaCarteira()

        Try
            ' The drop fails when the table does not exist yet, so its error is swallowed here to
            ' let the first call go on to the create.
            DeletarTabTempRenegociacao()
        Catch ex As Exception
        End Try

        Try
            ' Any create failure, such as a bad column definition, is rethrown to the caller.
            Dim sqlCreate As String = String.Format("CREATE TABLE {0} ( {1} )", TabTempRenegociacao(), CamposTabTempRenegociacao())

            objVendaCarteira.ExecuteSql(sqlCreate)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' DROP TABLE raises an error if the table is absent, and that error is rethrown, so callers
    ''' must create the table first or catch the error as CriaTabTempRenegociacao does.
    ''' </summary>
    Public Sub DeletarTabTempRenegociacao()
        Dim objVendaCarteira As New Repositorio.VendaCarteira()

        Try
            Dim sqlDrop As String = String.Format("DROP TABLE {0}", TabTempRenegociacao())

            objVendaCarteira.ExecuteSql(sqlDrop)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The INSERT has no column list, so values go in by position and must match the column order
    ''' from CamposTabTempRenegociacao: empresa, obra, venda, parc, parcger, tipo.
    ''' </summary>
    Public Sub InserirTabTempRenegociacao(empresa As Integer, obra As String, venda As Integer, parc As Integer, parcger As Integer, tipo As String)
        Dim objParcelasReneg As New Repositorio.VendaCarteiraReceberRecebida()
        Dim sqlInsert As New StringBuilder()

        Try
            sqlInsert.AppendLine("INSERT INTO")
            sqlInsert.AppendLine(TabTempRenegociacao())
            sqlInsert.AppendLine("VALUES (")
            sqlInsert.AppendLine(String.Format(" {0}, ", empresa))
            ' Single quotes are doubled so the value cannot close the literal early; for example
            ' obra A'B becomes 'A''B'.
            sqlInsert.AppendLine(String.Format(" '{0}',", Replace(obra, "'", "''")))
            sqlInsert.AppendLine(String.Format(" {0},", venda))
            sqlInsert.AppendLine(String.Format(" {0},", parc))
            sqlInsert.AppendLine(String.Format(" {0},", parcger))
            sqlInsert.AppendLine(String.Format(" '{0}'", Replace(tipo, "'", "''")))
            sqlInsert.AppendLine(")")

            objParcelasReneg.ExecuteSql(sqlInsert.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each list item must already be a complete parenthesised row, for example
    ''' (1,'OB1',10,2,0,'P'). The items are joined with commas into one multi-row INSERT and are not
    ''' escaped here. An empty list leaves nothing after VALUES, so the statement fails.
    ''' </summary>
    Public Sub InserirTabTempRenegociacao(parcelasReneg As List(Of String))
        Dim objParcelasReneg As New Repositorio.VendaCarteiraReceberRecebida()
        Dim sqlInsert As New StringBuilder()

        Try
            sqlInsert.Append($"INSERT INTO {TabTempRenegociacao()} VALUES ")
            sqlInsert.Append(String.Join(",", parcelasReneg))

            objParcelasReneg.ExecuteSql(sqlInsert.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Rows are matched only on NumParc, NumParcGer and Tipo, so matching rows of every company,
    ''' obra and sale in the table are deleted.
    ''' </summary>
    Public Sub RemoverTabTempRenegociacao(parc As Integer, parcger As Integer, tipo As String)
        Dim objVendaCarteira As New Repositorio.VendaCarteiraReceberRecebida()
        Dim sqlDelete As New StringBuilder()

        Try
            sqlDelete.AppendLine("DELETE FROM")
            sqlDelete.AppendLine(TabTempRenegociacao())
            sqlDelete.AppendLine(String.Format("WHERE NumParc = {0}", parc))
            sqlDelete.AppendLine(String.Format("AND NumParcGer = {0}", parcger))
            sqlDelete.AppendLine(String.Format("AND Tipo = '{0}'", Replace(tipo, "'", "''")))

            objVendaCarteira.ExecuteSql(sqlDelete.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Delegates the existence check to an IVendaCarteiraRecebimento built by FabricaServicos and
    ''' returns its answer unchanged.
    ''' </summary>
    Public Function ParcelaEmVendaCarteira(empresa As Short, obra As String, numVend As Integer, numParc As Integer, numParcGer As Integer, tipo As String) As Boolean
        Try
            Dim objRecebido As IVendaCarteiraRecebimento = FabricaServicos.CriarInstanciaObjeto(Of IVendaCarteiraRecebimento)()

            Return objRecebido.BuscarSeExisteVendaCarteiraReceberRecebida(empresa, obra, numVend, numParc, numParcGer, tipo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The result is one of three cases. Sucesso is False with a message when the product has no
    ''' planning. Sucesso is False with Erros copied from the save's inconsistencies when the save
    ''' fails. On success, Mensagem holds the new sale number.
    ''' </summary>
    Public Function GerarVendaPorModeloVenda(Empresa As Short, Obra As String, NumeroModelo As Integer, dataVenda As Date, CodigoCliente As Integer, ValorVenda As Decimal, CodigoProduto As Integer, PadraoCobranca As Integer) As Comp.ResultadoExecucao
        Dim objGerVenda As New Gerenciadores.GerVenda()
        Dim dtoVenda As DTOs.DTOAssistenteVenda
        Dim listaAssistenteVenda As New DTOs.DTOListaAssistenteVenda
        Dim dtoCliente As New DTOs.DTOAssistenteVendaCliente
        Dim dtoParcela As New DTOs.DTOAssistenteVendaParcela
        Dim dtoParcelas As New List(Of DTOs.DTOAssistenteVendaParcela)
        Dim dtoGrupoParcela As New List(Of DTOs.DTOAssistenteVendaGrupoParcela)
        Dim objModeloVenda As New ModeloVenda
        Dim rsProdutos As New PlanProd
        Dim Produto As New Comp.GerProdutoServico
        Dim ModeloVendaComp As New Comp.GerModeloVenda
        Dim gerMeiosDeRecebimento As New Gerenciadores.GerMeiosRecebimento
        Dim gerComissao As New Gerenciadores.GerComissoes
        Dim dtoItemVenda As New DTOs.DTOAssistenteVendaItemVenda
        Dim retorno As New Comp.ResultadoExecucao
        Dim objPrdSrv As New Repositorio.PrdSrv()

        ' Only the current row of the responsible-signers recordset is read; its CodigoResponsavel
        ' becomes the sale's seller.
        Dim rsResponsaveis As Recordset = New Comp.GerEmpresas().ConsultarResponsaveisPorAssinarPelaEmpresa(Empresa).UAURecordset

        'realizar a criação do DtoAssistenteVenda
        dtoVenda = objGerVenda.PreencherObjetoVendaPorUmModeloDeVenda(CType(NumeroModelo, Short), dataVenda, Nothing)

        'rotina para pegar o responsável pela assinatura vinculado a empresa.
        dtoVenda.CodigoVendedor = CType(rsResponsaveis.Fields.Item("CodigoResponsavel").Value, Integer)
        dtoVenda.Empresa = Empresa
        dtoVenda.Obra = Obra
        ' Zero is passed as the sale number; the number produced by the save is later read back
        ' from listaAssistenteVenda.NumeroVenda.
        dtoVenda.NumeroVenda = 0
        dtoVenda.Usuario = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
        dtoVenda.DataDaVenda = dataVenda
        dtoVenda.DataDeCadastro = Date.Today
        dtoVenda.TipoDeFianca = 1
        ' The contract starts and ends on the sale date.
        dtoVenda.Cobranca.DataInicioContrato = dataVenda
        dtoVenda.Cobranca.DataFimContrato = dataVenda
        dtoVenda.Cobranca.PadraoDeCobrancaDaVenda = PadraoCobranca

        'consultando o modelo de venda
        objModeloVenda = ModeloVendaComp.ConsultarModeloVendaPorChave(NumeroModelo)

        'preenchendo o objeto DtoAssistenteVendaGrupoParcela
        dtoGrupoParcela = gerComissao.PreencherGrupoParcelasModelo(NumeroModelo, 0, ValorVenda, Date.Today)


        'gerando a parcela pelo mo=odelo de venda e com valor do grupo
        dtoParcelas = gerComissao.GerarParcelamentoModeloVendas(dtoGrupoParcela, objModeloVenda, ValorVenda)

        'buscando os caps do modelo de vnda 
        Dim rsCaps As Recordset = ModeloVendaComp.ConsultarCapsModeloVendaPorTipoParcelamento(NumeroModelo, 0)


        'percorrendo as parcelas geradas
        For Each dtoParcela In dtoParcelas

            'Preenchimento dos grupos antes da inserção das parcelas
            dtoParcela.CapPrincipal = rsCaps.Fields.Item("CapPrinicipal_Mven").Value
            ' The recordset is never moved, so every parcel gets the same caps from its current
            ' row.
            dtoParcela.CapJuros = rsCaps.Fields.Item("CapJuros_Mven").Value
            dtoParcela.CapJurosAtraso = rsCaps.Fields.Item("CapJurosAtr_Mven").Value
            dtoParcela.CapCorrecao = rsCaps.Fields.Item("CapCorrecao_Mven").Value
            dtoParcela.CapMulta = rsCaps.Fields.Item("CapMulta_Mven").Value
            dtoParcela.CapCorrecaoAtraso = rsCaps.Fields.Item("CapCorrecaoAtr_Mven").Value
            dtoParcela.CapAcrescimo = rsCaps.Fields.Item("CapAcrescimo_Mven").Value
            dtoParcela.CapDesconto = rsCaps.Fields.Item("CapDesconto_Mven").Value
            dtoParcela.CapDescontoAntecipacao = rsCaps.Fields.Item("CapDescontoAntec_Mven").Value
            dtoParcela.CapTaxaBoleto = rsCaps.Fields.Item("CapTaxaBol_Mven").Value
            dtoParcela.CapDescontoCusta = rsCaps.Fields.Item("CapDescontoCusta_Mven").Value
            dtoParcela.CapRepasse = rsCaps.Fields.Item("CapRepasse_Mven").Value
            dtoParcela.CapDescontoCondicional = rsCaps.Fields.Item("CapDescontoCondicional_mven").Value

            ' Frequency and readjustment index always come from the first parcel group, however
            ' many groups PreencherGrupoParcelasModelo returned.
            dtoParcela.FrequenciaVencimento = dtoGrupoParcela.First.Frequencia
            dtoParcela.IndiceReajuste = dtoGrupoParcela.First.IndiceDeReajuste '14-inpc /1-unico /2-ipc /5-IGPM

            ' Every date on every parcel is set to the sale date, so all parcels fall due on
            ' dataVenda.
            dtoParcela.DataPrimeiraParcelaGrupo = dataVenda
            dtoParcela.DataInicioPrimeiroJuros = dataVenda
            dtoParcela.DataInicioReajuste = dataVenda
            dtoParcela.DataCadastro = Date.Today
            dtoParcela.DataVencimento = dataVenda
            dtoParcela.DataProrrogacao = dtoParcela.DataVencimento
            dtoParcela.BeginEndPrice = 1
            dtoParcela.GrupoPlanoIndexador = 1

            dtoParcela.PadraoCobranca = PadraoCobranca

            ' The default means of receipt is looked up per parcel, from its own TipoParcela.
            dtoParcela.MeioPreferencial = gerMeiosDeRecebimento.RetornarMeioDeRecebimentoPadraoDaParcela(Empresa, Obra, dtoParcela.TipoParcela)
            dtoParcela.ParcelaRecebida = 0

            ' Rounding to cents can make the parcel total differ slightly from ValorVenda; for
            ' example 1000 split into three gives 333.33 each, totalling 999.99.
            dtoParcela.ValorPrincipal = Math.Round(dtoParcela.ValorPrincipal, 2)

            ' Each parcel is billed to the single given client as main holder with 100 percent and
            ' boleto issuing on.
            dtoParcela.ClienteCobranca = objGerVenda.PreencherClienteCobranca(New List(Of DTOs.DTOAssistenteVendaCliente) From {
                New DTOs.DTOAssistenteVendaCliente With {
                    .CodigoCliente = CodigoCliente,
                    .TipoDeCliente = 0,
                    .PercentualDoTitular = 100,
                    .Principal = 1,
                    .EmitirBoleto = 1
                }
            })

            ' The parcel is added only after all its fields above are set.
            dtoVenda.AdicionarParcela(dtoParcela)
        Next

        ' The same client settings as the parcel billing are used for the sale's own client, added
        ' further down.
        dtoCliente.CodigoCliente = CodigoCliente
        dtoCliente.TipoDeCliente = 0
        dtoCliente.PercentualDoTitular = 100
        dtoCliente.Principal = 1
        dtoCliente.EmitirBoleto = 1

        rsProdutos = Produto.ConsultarPlanejamentosDoProduto(Empresa, Obra, CodigoProduto)
        ' An empty planning result ends the method before saving. The parcels already added to
        ' dtoVenda are then discarded.
        If Not rsProdutos.DefaultView.EOF Then
            dtoItemVenda.CodigoProduto = CodigoProduto
            dtoItemVenda.CodigoPersonalizacao = -1 'Fixo, pois não temos esta informação.
            ' Controle_ppl decides where ValorVenda goes. With 1, Preco is ValorVenda and
            ' Quantidade is 1. With 2, Preco is 1 and Quantidade is ValorVenda, for example 5000
            ' units at 1. Any other value gives 1 for both.
            dtoItemVenda.Preco = IIf(rsProdutos.Controle_ppl = 1, ValorVenda, 1)
            dtoItemVenda.Quantidade = IIf(rsProdutos.Controle_ppl = 2, ValorVenda, 1)
            dtoItemVenda.ValorComissaoDireta = 0
            dtoItemVenda.PercentualComissao = 0
            dtoItemVenda.Contrato = rsProdutos.Contrato_ppl
            dtoItemVenda.NumeroItem = rsProdutos.Item_ppl
            dtoItemVenda.PercentualDoItem = 1
            dtoItemVenda.CodEmpresaOriginal = Empresa
            dtoItemVenda.CodPersonalizaoOriginal = -1
            dtoItemVenda.CodProdutoOriginal = CodigoProduto
            dtoItemVenda.UnicaUnidadeDimob = 0
        Else
            retorno.Sucesso = False
            retorno.Mensagem = "Não foi possivel gerar a venda pois o produto não foi planejado."
            Return retorno
        End If

        Dim dtoComentario As New DTOs.DTOAssistenteVendaComentario
        Dim txtComentario As New StringBuilder()


        ' The comment records which company and obra the sale came from.
        txtComentario.AppendLine("Venda gerada a partir da tela de venda de carteira: ")
        txtComentario.AppendLine("Empresa da venda de carteira: " & Empresa)
        txtComentario.AppendLine("Obra da venda de carteira: " & Obra)

        dtoComentario.Comentario = txtComentario.ToString()
        dtoComentario.Data = Today()
        dtoComentario.Usuario = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
        dtoVenda.AdicionarComentario(dtoComentario)

        dtoVenda.AdicionarCliente(dtoCliente)
        dtoVenda.AdicionarItemVenda(dtoItemVenda)

        listaAssistenteVenda.AdicionarVenda(dtoVenda)

        Try

            ' The status-message mode is the literal 2 cast to EnumMensagemStatusUnidade.
            retorno.Sucesso = objGerVenda.SalvarVendaAssistenteDeVendas(listaAssistenteVenda, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, CType(2, Comp.GerVenda.EnumMensagemStatusUnidade))

            If Not retorno.Sucesso Then
                ' Each inconsistency message from GerVenda is copied into retorno.Erros so the
                ' caller sees every reason.
                objGerVenda.Inconsistencias.ForEach(Sub(msg) retorno.Erros.Add(msg))
            Else
                ' On success the new sale number is returned in Mensagem.
                retorno.Mensagem = listaAssistenteVenda.NumeroVenda
            End If



            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
