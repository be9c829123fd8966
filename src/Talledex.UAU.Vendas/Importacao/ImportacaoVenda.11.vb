' Imports sales from an XML document into the system and reports the outcome either as a Boolean
' with messages collected in _inconsistencias or as a serialized result document. importar checks
' the XML against the embedded schema, loads the sales into _vendas and validates them. It can
' renumber them, then writes them and their transfer-of-rights history inside the thread's
' transaction, rolling back on failure. Importar caps the batch size, calls importar and fills
' _retornoImportacaoVendaXml, which ImportacaoVendaComRetorno then reads back. The remaining
' helpers overwrite CAP accounts and accounting histories on loaded sales with values from the
' import screen or from per-parcel-type configuration.
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda

Namespace Importacao
Partial Public Class ImportacaoVenda



    ''' <summary>
    ''' Returns True only when every step succeeds. Validation failures return False with messages
    ''' in _inconsistencias, and unexpected exceptions are rethrown after a rollback.
    ''' </summary>
    Public Function importar(xmlVenda As System.Xml.XmlDocument, usuario As String, alteraNumeroDasVendas As Boolean, MotivoStatus As UAU.Comp.GerVenda.EnumMensagemStatusUnidade) As Boolean

        ' Two different managers are used: the Gerenciadores GerVenda validates and writes the
        ' list, while UAU.Comp.GerVenda records history and receivables for individual sales.
        Dim vendasGerenciador As GerVenda = New GerVenda()
        Dim listaPlanosVendas As New List(Of Repositorio.PlanVenInfo)
        Dim transacao As DAL.TransactionMgr
        ' The transaction manager is obtained before the Try so that the Catch block can always
        ' reach it for the rollback.
        transacao = DAL.TransactionMgr.ThreadTransactionMgr()
        Dim dicNumVendasAtualizados As New Dictionary(Of String, Integer)
        Dim validaVenda As New Validacoes.ValidacoesDaVenda()
        Dim gerVendaBase As New UAU.Comp.GerVenda()

        Try

            ' Cleared on each call so the caller only sees messages from this import.
            _inconsistencias.Clear()
            ' The schema comes from the embedded VendaResource.Venda. A non-empty result means the
            ' document failed validation, so nothing is loaded or written.
            Dim errosDeXmlXsd As String = Utilitarios.Funcoes.ValideXmlComXsd(xmlVenda, {My.Resources.VendaResource.Venda})
            If (Not String.IsNullOrEmpty(errosDeXmlXsd)) Then
                _inconsistencias.Add(errosDeXmlXsd)
                Return False
            End If

            ' Kept in the field _vendas so later steps and the write use the same list.
            _vendas = CarregarListaDeVenda(xmlVenda, usuario)
            ' A Nothing or empty list falls through to the "empty file" message.
            If Not _vendas Is Nothing AndAlso _vendas.Count > 0 Then

                'Verificações antes de dar inicio a validações

                listaPlanosVendas = vendasGerenciador.PreencherListaDeVpsNegativasListaVenda(_vendas)

                Dim listaCessaoDeDireito As List(Of Venda) = New List(Of Venda)
                ' Picks the sales whose Historico names a NumNovaVenda and projects them into new
                ' Venda objects holding only the fields needed later for history and receivables.
                ' The list is built before any renumbering.
                listaCessaoDeDireito = (From p In _vendas
                                            Where p.Historico IsNot Nothing AndAlso _
                                                p.Historico.NumNovaVenda IsNot Nothing
                    Select New Venda() With {.Empresa = p.Empresa, _
                                      .Obra = p.Obra, _
                                      .Numero = p.Numero, _
                                      .DataCancelamento = p.DataCancelamento, _
                                       .TipoDeVenda = p.TipoDeVenda, _
                                       .VendaVinculada = p.VendaVinculada, _
                                       .Historico = p.Historico}).ToList()
                ' _inconsistenciasVenda is only cleared here, when at least one such sale exists.
                If listaCessaoDeDireito.Any Then
                    _inconsistenciasVenda.Clear()
                    ' Every sale in the batch is checked, not only the projected ones, and each
                    ' check sees the whole batch so it can match related sales.
                    For Each vendaAtual As Venda In _vendas

                        _inconsistenciasVenda.AddRange(validaVenda.VendaCessaoDireitoEstaValida(vendaAtual, _vendas))

                    Next

                    ' These messages are framed by separator lines in _inconsistencias. The import
                    ' still continues; only ValidarListaDeVendas below decides whether to write.
                    If _inconsistenciasVenda.Count > 0 Then
                        _inconsistencias.Add("========= Inconsistências de venda de cessão de direito")
                        _inconsistencias.AddRange(_inconsistenciasVenda)
                        _inconsistencias.Add("=====================================================")
                    End If
                End If

                ' When this returns False, its own messages are copied into _inconsistencias and
                ' nothing is written.
                If vendasGerenciador.ValidarListaDeVendas(_vendas, alteraNumeroDasVendas, listaPlanosVendas, True, 0) Then

                    If alteraNumeroDasVendas Then
                        ' Renumbering happens before the transaction starts. The dictionary maps
                        ' "Empresa|Obra|Numero" keys to the newly assigned numbers, and the later
                        ' history and receivables steps rely on it.
                        dicNumVendasAtualizados = GerarNovosNumerosParaVendas(_vendas)
                        Call AtualizaNumeroVenda(_vendas, dicNumVendasAtualizados)
                    End If

                    ' The transaction begins only after validation, so the write, history and
                    ' receivables steps commit or roll back together.
                    transacao.BeginTransaction()


                    ' On failure, the manager's messages are kept, the database work is rolled
                    ' back, and each sale is passed to VoltarStatusOriginalPersonalizacaoInterno
                    ' before returning False.
                    If Not vendasGerenciador.GravarVenda(_vendas, usuario, -1, MotivoStatus, "", False) Then
                        _inconsistencias.AddRange(vendasGerenciador.Inconsistencias)
                        transacao.RollbackTransaction()
                        For Each vendaAtual In _vendas
                            vendasGerenciador.VoltarStatusOriginalPersonalizacaoInterno(vendaAtual)
                        Next
                        Return False
                    End If

                    ' Runs inside the same transaction as the write, so a failure here reaches the
                    ' Catch block and undoes the saved sales as well.
                    For Each vendaAtual In listaCessaoDeDireito
                        ' A history record is written only when a cancellation date exists and is
                        ' later than Date.MinValue.
                        If vendaAtual.DataCancelamento IsNot Nothing Then
                            If vendaAtual.DataCancelamento.Value > Date.MinValue Then
                                ' Keys are "Empresa|Obra|Numero", e.g. "1|OB01|25". The second
                                ' lookup maps Historico.NumNovaVenda, the sale that received the
                                ' right, through the same dictionary. Without renumbering, the
                                ' file's numbers are used; with it, the key must be present or
                                ' the lookup throws and the catch rolls back.
                                gerVendaBase.GerenciarGravacaoHistVenda(vendaAtual.Empresa, vendaAtual.Obra, If(alteraNumeroDasVendas, dicNumVendasAtualizados(String.Format("{0}|{1}|{2}", vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero)), CInt(vendaAtual.Numero)), usuario, vendaAtual.DataCancelamento, CDate(vendaAtual.DataCancelamento), Helpers.EnumTipoHistorico.Cancelamento, If(alteraNumeroDasVendas, dicNumVendasAtualizados(String.Format("{0}|{1}|{2}", vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Historico.NumNovaVenda)), CInt(vendaAtual.Historico.NumNovaVenda)), 0, 0, 0, False, If(vendaAtual.Historico.DataAssinatura, Date.MinValue), If(vendaAtual.DataCessaoDeDireito, Date.MinValue))
                            End If
                        End If
                        ' For linked sales, the number from the file and the number actually saved
                        ' are both passed. With renumbering, for example, file number 25 may have
                        ' become 40, so the received and commission entries are moved from one to
                        ' the other.
                        If vendaAtual.VendaVinculada IsNot Nothing Then

                            Dim numeroVendaGravada As Integer = If(alteraNumeroDasVendas, dicNumVendasAtualizados(String.Format("{0}|{1}|{2}", vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero)), CInt(vendaAtual.Numero))

                            gerVendaBase.AlterarRecebidasParaContasReceberHist(vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero, numeroVendaGravada)

                            gerVendaBase.CriarContasReceberHistComissao(vendaAtual.Empresa, vendaAtual.Obra, vendaAtual.Numero, numeroVendaGravada)

                        End If

                    Next


                    ' The commit happens only after every sale has been written and every history
                    ' and receivables step has run.
                    transacao.CommitTransaction()

                    ' Runs after the commit. It receives the renumbering map so the comments can
                    ' refer to the numbers actually saved.
                    GravarComentarioListaDeVendasImportadasXML(_vendas, New DTOs.DTOImportacaoVenda() With {.AlterarNumeracaoDasVendas = alteraNumeroDasVendas, .UsuarioDaImportacao = usuario}, dicNumVendasAtualizados, True)
                    Return True
                Else
                    _inconsistencias.AddRange(vendasGerenciador.Inconsistencias)
                    Return False
                End If
            Else
                ' Also reached when the loader returns Nothing.
                _inconsistencias.Add("O arquivo de vendas está vazio.")
                Return False
            End If

        Catch ex As Exception
            ' Any exception undoes the pending work and is rethrown with its original stack.
            transacao.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Public entry point that returns a serialized result document instead of a Boolean. Its
    ''' parameter order differs from importar's.
    ''' </summary>
    Public Function Importar(XmlVendas As Xml.XmlDocument, alterarNumeroDasVendas As Boolean, MotivoStatus As UAU.Comp.GerVenda.EnumMensagemStatusUnidade, usuario As String) As System.Xml.XmlDocument

        ' Declared as Object, so LoadXml below is resolved at run time on the XmlDocument it
        ' holds.
        Dim xmlRetorno As Object = New Xml.XmlDocument
        Dim serializador As New Comp.Utilitarios.Web.XML.XMLSerializador

        Try

            ' verificação número máximo permitido de vendas
            Const numeroMaximoDeVendasPermitido As Integer = 50

            ' Only the message list is cleared, but each branch below overwrites Status and
            ' Mensagem.
            _retornoImportacaoVendaXml.ListaDeInconsistencias.Clear()
            ' Counts every element named "Venda" anywhere in the document. With 51, the batch is
            ' rejected at once and importar is never called.
            If XmlVendas.GetElementsByTagName("Venda").Count > numeroMaximoDeVendasPermitido Then
                _retornoImportacaoVendaXml.Status = 0
                _retornoImportacaoVendaXml.Mensagem = "Houve falha na importação."
                _retornoImportacaoVendaXml.ListaDeInconsistencias.Add("O número máximo permitido de vendas no mesmo lote de importação é de " & numeroMaximoDeVendasPermitido & ".")
            ElseIf Not (importar(XmlVendas, usuario, alterarNumeroDasVendas, MotivoStatus)) Then
                ' Status 0 marks failure and Status 1 marks success. On failure, the messages
                ' gathered by importar are copied into the result.
                _retornoImportacaoVendaXml.Status = 0
                _retornoImportacaoVendaXml.Mensagem = "Houve falha na importação."
                _retornoImportacaoVendaXml.ListaDeInconsistencias.AddRange(Me.Inconsistencias)
            Else
                _retornoImportacaoVendaXml.Status = 1
                _retornoImportacaoVendaXml.Mensagem = "Importação realizada com sucesso."
            End If

            ' The result object is serialized to a string and parsed back, so the caller gets an
            ' XmlDocument that mirrors _retornoImportacaoVendaXml.
            Dim strXmlRetorno As String = serializador.Serializar(_retornoImportacaoVendaXml)
            xmlRetorno.LoadXml(strXmlRetorno)
            Return xmlRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ImportacaoVendaComRetorno(XmlVendas As Xml.XmlDocument, alterarNumeroDasVendas As Boolean, motivoStatus As Comp.GerVenda.EnumMensagemStatusUnidade, usuario As String) As RetornoImportacaoVenda
        Dim retorno As New RetornoImportacaoVenda
        Try

            ' The returned document is discarded. The result is built from GetListVenda and
            ' getRetornoImportacaoVendaXml, read after the call, so they reflect the state this
            ' import left behind.
            Call Importar(XmlVendas, alterarNumeroDasVendas, motivoStatus, usuario)

            retorno.listaVenda = GetListVenda
            retorno.retornoImportacaoVendaXml = getRetornoImportacaoVendaXml

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The short-term and long-term provision accounts always come from the screen. Each parcel's
    ''' other CAP accounts come from its type's configuration when one exists, and from the screen
    ''' otherwise.
    ''' </summary>
    Private Sub SubstituiCapsDaVenda(vendas As List(Of Venda), dadosTelaImportacao As DTOs.DTOImportacaoVenda)

        Dim configuracaoCapConverter As Dictionary(Of String, ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada)
        Dim configuracaoCapsDaTelaDeImportacao As ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada
        Dim gerenciadorDeVendas As Gerenciadores.GerVenda = New Gerenciadores.GerVenda()

        Try

            ' Fetched once and reused for every sale. Its keys have the form "empresa-tipo",
            ' matching the lookup in ObtenhaConfiguracaoCapsDeParcelasCategorizadas.
            Dim parcelasCategorizadasComCap As Dictionary(Of String, String) = gerenciadorDeVendas.ObtenhaTiposDeParcelaCategorizadasComCAPConfigurado()

            For Each vendaAtual In vendas
                ' Rebuilt for each sale because the lookup depends on that sale's company and
                ' parcel types.
                configuracaoCapConverter = ObtenhaConfiguracaoCapsDeParcelasCategorizadas(vendaAtual.Empresa, vendaAtual.Parcelas, parcelasCategorizadasComCap)
                vendaAtual.CapProvisaoCurto = dadosTelaImportacao.CapProvisaoCurtoPrazo
                vendaAtual.CapProvisaoLongo = dadosTelaImportacao.CapProvisaoLongoPrazo
                For Each parcelaAtual In vendaAtual.Parcelas
                    If configuracaoCapConverter.ContainsKey(parcelaAtual.TipoParcela) Then
                        configuracaoCapsDaTelaDeImportacao = configuracaoCapConverter(parcelaAtual.TipoParcela)
                    Else
                        ' A fresh object is built from the screen values for each parcel that has
                        ' no type-specific configuration.
                        configuracaoCapsDaTelaDeImportacao = CarregaConfiguracaoCapsTelaImportacao(dadosTelaImportacao)
                    End If
                    parcelaAtual.CapAcrescimo = configuracaoCapsDaTelaDeImportacao.Acrescimo
                    parcelaAtual.CapCorrecao = configuracaoCapsDaTelaDeImportacao.Correcao
                    parcelaAtual.CapCorrecaoAtraso = configuracaoCapsDaTelaDeImportacao.CorrecaoPorAtraso
                    parcelaAtual.CapDesconto = configuracaoCapsDaTelaDeImportacao.Desconto
                    parcelaAtual.CapDescontoAntecipacao = configuracaoCapsDaTelaDeImportacao.DescontoPorAntecipacao
                    parcelaAtual.CapDescontoCondicional = configuracaoCapsDaTelaDeImportacao.DescontoCondicional
                    parcelaAtual.CapDescontoCusta = configuracaoCapsDaTelaDeImportacao.DescontoCustas
                    parcelaAtual.CapJuros = configuracaoCapsDaTelaDeImportacao.JurosContratual
                    parcelaAtual.CapJurosAtraso = configuracaoCapsDaTelaDeImportacao.JurosPorAtraso
                    parcelaAtual.CapMulta = configuracaoCapsDaTelaDeImportacao.MultaPorAtraso
                    parcelaAtual.CapPrincipal = configuracaoCapsDaTelaDeImportacao.Principal
                    parcelaAtual.CapRepasse = configuracaoCapsDaTelaDeImportacao.Repasse
                    parcelaAtual.CapTaxaBoleto = configuracaoCapsDaTelaDeImportacao.TaxaDeBoleto
                    ' Cost discounts inherit the parcel's chosen Repasse account.
                    For Each descontoDeCusta In parcelaAtual.DescontosDeCusta
                        descontoDeCusta.CapRepasse = configuracaoCapsDaTelaDeImportacao.Repasse
                    Next
                Next
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Function CarregaConfiguracaoCapsTelaImportacao(dadosTelaImportacao As DTOs.DTOImportacaoVenda) As ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada
        Dim configuracaoCaps As ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada = New ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada
        Try
            configuracaoCaps.ProvisaoCurtoPrazo = dadosTelaImportacao.CapProvisaoCurtoPrazo
            configuracaoCaps.ProvisaoLongoPrazo = dadosTelaImportacao.CapProvisaoLongoPrazo
            configuracaoCaps.Acrescimo = dadosTelaImportacao.CapAcrescimo
            configuracaoCaps.Correcao = dadosTelaImportacao.CapCorrecao
            configuracaoCaps.CorrecaoPorAtraso = dadosTelaImportacao.CapCorrecaoPorAtraso
            configuracaoCaps.Desconto = dadosTelaImportacao.CapDesconto
            configuracaoCaps.DescontoPorAntecipacao = dadosTelaImportacao.CapDescontoPorAntecipacao
            configuracaoCaps.DescontoCondicional = dadosTelaImportacao.CapDescontoCondicional
            configuracaoCaps.DescontoCustas = dadosTelaImportacao.CapDescontoCusta
            configuracaoCaps.JurosContratual = dadosTelaImportacao.CapJurosContratual
            configuracaoCaps.JurosPorAtraso = dadosTelaImportacao.CapJurosPorAtraso
            configuracaoCaps.MultaPorAtraso = dadosTelaImportacao.CapMultaPorAtraso
            configuracaoCaps.Principal = dadosTelaImportacao.CapPrincipal
            configuracaoCaps.Repasse = dadosTelaImportacao.CapRepasse
            configuracaoCaps.TaxaDeBoleto = dadosTelaImportacao.CapTaxaBoleto

            Return configuracaoCaps
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one entry per distinct parcel type that has a configuration for the given company.
    ''' Types without one are left out, and the caller then falls back to the screen values.
    ''' </summary>
    Public Function ObtenhaConfiguracaoCapsDeParcelasCategorizadas(empresa As Short, parcelas As List(Of ObjetosDeNegocio.Venda.Parcela), dicionarioParcelasCategorizadas As Dictionary(Of String, String)) As Dictionary(Of String, ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada)
        Dim dicionarioConfiguracaoCapsDasParcelasCategorizadas As Dictionary(Of String, ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada) = New Dictionary(Of String, ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada)
        Dim gerenciadorDeVendas As Gerenciadores.GerVenda = New Gerenciadores.GerVenda()
        Dim configuracaoCap As ObjetosDeNegocio.Configuracao.CapsParcelaCategorizada
        Dim itemCategorizadoArray() As String
        Try
            ' Declared without a type, so the list and its loop are late-bound.
            Dim parcelasCategorizadas
            ' Grouping by TipoParcela yields each type once, so the Add below never receives a
            ' duplicate key.
            parcelasCategorizadas = (From parcelaItem In parcelas Group By parcelaItem.TipoParcela Into Group Select TipoParcela).ToList()

            For Each parcelaCategorizada In parcelasCategorizadas
                ' The key joins the company and the type with "-". For example, company 1 and type
                ' "P" give "1-P".
                If dicionarioParcelasCategorizadas.ContainsKey(empresa & "-" & parcelaCategorizada) Then

                    ' The stored value is split on "-" and its second piece is converted to an
                    ' Integer. A value "A-7" yields 7, while a value without "-" makes the index
                    ' throw.
                    itemCategorizadoArray = dicionarioParcelasCategorizadas(empresa & "-" & parcelaCategorizada).Split("-")
                    configuracaoCap = gerenciadorDeVendas.ObtenhaConfiguracaoCapsDeParcelasCategorizadas(empresa, CInt(itemCategorizadoArray(1)))
                    dicionarioConfiguracaoCapsDasParcelasCategorizadas.Add(parcelaCategorizada, configuracaoCap)

                End If

            Next

            Return dicionarioConfiguracaoCapsDasParcelasCategorizadas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Every sale receives the same three accounting histories from the screen, overwriting
    ''' anything loaded from the XML.
    ''' </summary>
    Private Sub SubstituiHistoricosDaVenda(vendas As List(Of Venda), dadosTelaImportacao As DTOs.DTOImportacaoVenda)
        Try

            For Each vendaAtual In vendas
                vendaAtual.HistoricoLancamentoContabilVenda = dadosTelaImportacao.HistoricoLancamentoContabilParaVenda
                vendaAtual.HistoricoLancamentoContabilParcela = dadosTelaImportacao.HistoricoLancamentoContabilParaParcelasRecebidas
                vendaAtual.HistoricoLancamentoContabilJurosCorrecao = dadosTelaImportacao.HistoricoLancamentoContabilParaProvisaoDeJurosCorrecaoVenda
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
End Namespace
