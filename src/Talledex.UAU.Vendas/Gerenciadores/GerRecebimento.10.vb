' Records the receipt of one or more sale installments in a single pass and returns a
' Comp.ResultadoExecucao that reports either success or the reason it stopped. The work runs in
' this order: duplicate and payment-form checks, then discount selection, then one loop per
' installment that writes the received-sale tables and creates residue or discount installments,
' then removal of the paid receivables, then the payment rows keyed by one control number from
' RECEBEPGTO. After these steps it commits, fires webhooks, cancels loose orders and deletes
' boletos. The transaction is opened, committed and rolled back here only when the receipt is not
' a boleto, associative-financing or digital-intermediary receipt, and the same three flags gate
' every one of those calls.
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Comp.EnumeradoresBoleto
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Desconto
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.Vendas.Utilitarios.ComentarioAnexo

Namespace Gerenciadores
Partial Public Class GerRecebimento

    ''' <summary>
    ''' Rotina responsavel para realizitar as gravações do recebimento
    ''' </summary>
    ''' <param name="DTOAssistenteRecebimento"></param>
    ''' <param name="dtoFormaPagamento"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' TB AS TABELAS:
    ''' RECEBIDAS
    ''' RECBIDASCLIENTES
    ''' RECBIDASPARCLOG
    ''' RECBIDASITENS
    ''' RECEBEPGTO
    ''' RECEBEPGTOITENS
    ''' </remarks>
    Public Function RealizarRecebimento(ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByVal dtoFormaPagamento As DTOFormaPagamento) As Comp.ResultadoExecucao

        Dim GerVenda As New Comp.GerVenda
        Dim GervendaUau As New GerVenda
        Dim dtoResiduoLanc As DTORecebimentoParcela
        Dim listParcelaResiduoLanc As New List(Of DTORecebimentoParcela)
        Dim GerInadimplenciaRecuperacao As New Comp.GerInadimplenciaRecuperacao
        Dim ResultadoSucesso As New Comp.ResultadoExecucao With {.Sucesso = True}
        Dim Mgr As TransactionMgr
        Dim codgruNovoRec As String = String.Empty
        ' Holds "obra|venda" keys, compared without regard to case, so that per-sale work runs
        ' once per sale even when several installments of that sale are received together; it is
        ' cleared and reused by the main loop.
        Dim VendasRecebidas As New List(Of String)
        Dim UtilGeraParcela As Boolean = False

        Dim ovColecaoComentarioAnexo As Talledex.UAU.Vendas.Utilitarios.ComentarioAnexo.ColecaoCometarioAnexo = New Talledex.UAU.Vendas.Utilitarios.ComentarioAnexo.ColecaoCometarioAnexo

        Dim ChaveComentario As String
        Dim IteradorSobreChaveComentario As Comp.IIterador
        Dim GerAnexo As New Comp.GerAnexo
        Dim DTOParcVenda As New Talledex.UAU.Vendas.DTOs.DTOParcelaVenda
        Dim TextoComentario As String = String.Empty
        Dim ovGerenciadorPontuaçãoDesconto As New Gerenciadores.GerRecebidasPontuacaoDesconto
        Dim olCampanhaDesconto As New List(Of DTODescontoParcela)
        Dim formasInformadas As String = String.Empty
        ' Shared by the whole call, so the first HISTVENDAS record written, whether by the
        ' partial-receipt loop or by the residue or discount branches, stops any further history
        ' record in those branches.
        Dim GravouHistVenda As Boolean = False
        Dim GerPixCobranca As New Integracoes.Cobrancas.PixCobranca
        Dim novoStatusPix As Integer
        ' obra and numVendas end up holding the last installment processed; the status and
        ' maintenance webhooks after commit use them.
        Dim obra As String = String.Empty
        Dim numVendas As Integer = 0
        ' Kept as Object because it receives whatever BuscaDataConfigFinanciamentoAssociativo
        ' returns; it is used as a forced due date only after it parses to a real date.
        Dim DataConfigFinanciamentoAssociativo As Object = String.Empty

        '#Gravação do Recebimento
        Mgr = TransactionMgr.ThreadTransactionMgr

        ' Any exception rolls back (under the same three flags that gate BeginTransaction) and is
        ' rethrown with Throw, so the caller sees the original error.
        Try

            '#Verificar se já existe parcela recebida igual a que está sendo feita recebimento
            If ExisteParcelaJaRecebida(DTOAssistenteRecebimento) Then

                ' Returned before any transaction starts, so nothing has to be undone.
                ResultadoSucesso.Mensagem = "Uma das parcelas já foi recebida. Por favor, confira e tente realizar o recebimento novamente."
                ResultadoSucesso.Sucesso = False
                Return ResultadoSucesso

            End If

            '#Valida os valores das formas de pagamento
            ValidarValoresFormasPgto(dtoFormaPagamento, ResultadoSucesso)

            ' ValidarValoresFormasPgto reports through ResultadoSucesso, so a False Sucesso here
            ' means the forms of payment failed; each installment is then listed as
            ' [empresa]-[obra]-[venda]-[parc]-[parcger]-[tipo] under the header message.
            If Not ResultadoSucesso.Sucesso Then
                ResultadoSucesso.AddMensagem("Forma de pagamento inválidos para as parcelas abaixo:")
                For Each pc As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                    ResultadoSucesso.AddMensagem($"   - [{DTOAssistenteRecebimento.Empresa}]-[{pc.Obra}]-[{pc.NumVenda}]-[{pc.NumParc}]-[{pc.NumParcGer}]-[{pc.TipoParc}]")
                Next
                Return ResultadoSucesso
            End If

            ' History is written up front only for partial receipts. Because And binds tighter
            ' than OrElse, the test is (to receive differs from received And received is not zero)
            ' OrElse TotalParcParteRes, so under TotalParcParteRes every installment qualifies.
            If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas OrElse DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalParcParteRes Then
                For Each parcelaVenda As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                    If (parcelaVenda.ValorLiquidoReceber <> parcelaVenda.ValorLiquidoRecebido) And parcelaVenda.ValorLiquidoRecebido <> 0 OrElse DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalParcParteRes Then
                        '   GerenciarGravação-Recebimento HISTVENDAS
                        If Not VendasRecebidas.Contains($"{parcelaVenda.Obra}|{parcelaVenda.NumVenda}", StringComparer.CurrentCultureIgnoreCase) Then
                            VendasRecebidas.Add($"{parcelaVenda.Obra}|{parcelaVenda.NumVenda}")
                            ' The final argument 13 is passed unchanged to
                            ' GerenciarGravacaoHistVenda with every history record this method
                            ' writes.
                            GerVenda.GerenciarGravacaoHistVenda(DTOAssistenteRecebimento.Empresa, parcelaVenda.Obra, parcelaVenda.NumVenda, DTOAssistenteRecebimento.UsuarioLogado, Now, DTOAssistenteRecebimento.DataRecebimento, 13)
                            GravouHistVenda = True
                            obra = parcelaVenda.Obra
                            numVendas = parcelaVenda.NumVenda
                        End If
                    End If
                Next
            End If

            ' 7.1.10 RN-9999-O recebimento não deverá deixar saldos com menos de 1 centavos. Essas sobras devem ser obrigatoriamente parcelas ou parte parcelas

            ArredondarValoresDasParcelas(DTOAssistenteRecebimento.Parcelas)

            '# Quando o pedido foi gerado sem estar associado a um Recebimento 
            '# verificar se já existe um pedido associado as parcelas em recebimento 
            '# e armazenar os números em DTOAssistenteRecebimento.PedidoReceb
            If DTOAssistenteRecebimento.NumeroPedido = 0 Then
                ' Saved before the transaction so that, after commit,
                ' CancelarPedidoDaParcelaEmRecebimento can cancel the orders already tied to these
                ' installments when the receipt itself carries no order number.
                DTOAssistenteRecebimento.PedidoReceb = New List(Of String)
                DTOAssistenteRecebimento.PedidoReceb.AddRange(ArmazenaNumeroDoPedidoDaParcelaEmRecebimento(DTOAssistenteRecebimento))
            End If

            'Inicia a transação do recebimento:
            If Not DTOAssistenteRecebimento.EhRecebimentoDeBoleto AndAlso Not DTOAssistenteRecebimento.EhRecebimentoDeFinanciamentoAssociativo AndAlso
           Not DTOAssistenteRecebimento.EhRecebimentoIntermediarioDigital Then
                ' For boleto, associative-financing and digital-intermediary receipts no
                ' transaction is begun here; the commit below and the rollback in Catch check the
                ' same flags.
                Mgr.BeginTransaction()
            End If

            'pontuacao e campanha de desconto
            formasInformadas = IdentificaFormasPgto(dtoFormaPagamento)
            ' Discounts for the last installment are tried first. Only when none of the returned
            ' entries has a campaign code above zero is the list dropped and replaced by the
            ' dynamic discounts.
            olCampanhaDesconto = ovGerenciadorPontuaçãoDesconto.ConcederDescontosDaUltimaParcela(DTOAssistenteRecebimento, formasInformadas)

            If olCampanhaDesconto.Where(Function(f) f.CodigoCampanhaDesconto > 0).Count() = 0 Then
                olCampanhaDesconto.Clear()
                olCampanhaDesconto = ovGerenciadorPontuaçãoDesconto.ConcederDescontosDinamico(DTOAssistenteRecebimento, formasInformadas)
            End If

            ' From here on, Parcelas is the translation of the discount entries whose
            ' OrigemDesconto is non-zero, so every later loop works on that translated list and
            ' not on the list the caller passed in.
            DTOAssistenteRecebimento.Parcelas = TradutoraDTOsCampanhaDeDesconto.TraduzDTOsDescontoParcelaEmRecebimentoParcela(olCampanhaDesconto.Where(Function(x) x.OrigemDesconto <> 0).ToList)

            If DTOAssistenteRecebimento.GerarComentarioDaVenda <> "" Then
                ' Setting the type only when a comment text was supplied matches the later test,
                ' which inserts comments only in that case.
                ovColecaoComentarioAnexo.TipoComentarioAnexo = Vendas.Utilitarios.ComentarioAnexo.TipoComentarioAnexo.ComentarioVendas
            End If

            VendasRecebidas.Clear()

            For Each ParcelaRecebida As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas

                ' Exit For ends the whole loop, not just this installment: the first installment
                ' already received, or with a difference between amounts but nothing received,
                ' stops processing of all later ones. The order of Parcelas therefore decides
                ' which installments are handled.
                If ParcelaRecebida.JaFoiRecebida OrElse (ParcelaRecebida.ValorLiquidoReceber <> ParcelaRecebida.ValorLiquidoRecebido And ParcelaRecebida.ValorLiquidoRecebido = 0.0) Then
                    Exit For
                End If

                If Not VendasRecebidas.Contains($"{ParcelaRecebida.Obra}|{ParcelaRecebida.NumVenda}", StringComparer.CurrentCultureIgnoreCase) Then
                    VendasRecebidas.Add($"{ParcelaRecebida.Obra}|{ParcelaRecebida.NumVenda}")

                    'Grava na tabela: RECBIDAS
                    If GerVenda.ConsultaNumVendaRec(ParcelaRecebida.NumVenda, ParcelaRecebida.Obra, DTOAssistenteRecebimento.Empresa).EOF Then
                        GravarDadosVendasRecebidas(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda)
                        GravarDadosVendaRecClientes(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda)
                        GravarDadosVendRecLogParc(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda)
                        GravarDadosItensRecebidas(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda)
                    End If

                    'Verificar se há Simulação de Distrato para essa Venda
                    VerificaSimulacaoDistrato(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda, DTOAssistenteRecebimento.UsuarioLogado)

                End If

                If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalResiduo Then
                    ' For TotalResiduo the installment stays in receivables and only its residue
                    ' value is set to ValorLiquidoReceber; the later loops skip deletion and
                    ' RECBIDASPARC for this kind.
                    AtualizarValorResiduo(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda, ParcelaRecebida.NumParc, ParcelaRecebida.TipoParc, ParcelaRecebida.NumParcGer, ParcelaRecebida.ValorLiquidoReceber)
                End If

                'GerInadimplenciaRecuperacao- Alterar status da recuperação para 2-Recebido
                GerInadimplenciaRecuperacao.RetornarSqlAlterarStatusRecuperacao(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda, ParcelaRecebida.NumParc,
                                                                                ParcelaRecebida.TipoParc, ParcelaRecebida.NumParcGer, 2, True)
                'GerInadimplenciaRecuperacao- Inativar etapa ativa da recuperação
                GerInadimplenciaRecuperacao.RetornarSqlInativarEtapaAtivaDaRecuperacao(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda, ParcelaRecebida.NumParc,
                                                                                       ParcelaRecebida.TipoParc, ParcelaRecebida.NumParcGer, DTOAssistenteRecebimento.UsuarioLogado, Now.ToString,, True)

                ' A residue not yet posted becomes a new installment to receive. For example,
                ' ValorResiduo 150.00 and ValorResiduoLanc 100.00 leave 50.00, which is above
                ' zero, so a residue installment is generated.
                If ParcelaRecebida.ValorResiduo - ParcelaRecebida.ValorResiduoLanc > 0 Then

                    If GravouHistVenda = False Then
                        '   GerenciarGravação-Recebimento HISTVENDAS
                        GerVenda.GerenciarGravacaoHistVenda(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda, DTOAssistenteRecebimento.UsuarioLogado, Now, DTOAssistenteRecebimento.DataRecebimento, 13)
                        GravouHistVenda = True
                    End If

                    ' A clone is used so that changing the cadastre date, OrigemCusta and the
                    ' forced due date does not touch the installment still being received.
                    dtoResiduoLanc = ParcelaRecebida.Clone

                    DataConfigFinanciamentoAssociativo = BuscaDataConfigFinanciamentoAssociativo(DTOAssistenteRecebimento.LocalRecebimento, DTOAssistenteRecebimento.DataRecebimento)
                    Dim dataVencimentoConfig As Date
                    ' The forced due date is used only when the configured value is non-empty,
                    ' parses as a date and is not DateTime.MinValue; otherwise the clone keeps
                    ' whatever DataVencimentoForcadoResiduo it copied.
                    If Not String.IsNullOrEmpty(DataConfigFinanciamentoAssociativo) AndAlso DateTime.TryParse(DataConfigFinanciamentoAssociativo, dataVencimentoConfig) AndAlso dataVencimentoConfig <> DateTime.MinValue Then
                        dtoResiduoLanc.DataVencimentoForcadoResiduo = DataConfigFinanciamentoAssociativo
                    End If

                    dtoResiduoLanc.DataCadastro = DTOAssistenteRecebimento.DataRecebimento
                    dtoResiduoLanc.OrigemCusta = 0

                    ' The same codgruNovoRec variable is handed here, to the discount installment
                    ' and later to GerarParcelaResiduoRecebida, so all three work from one shared
                    ' value within this receipt.
                    GeraParcelaDeResiduoAReceber(DTOAssistenteRecebimento, dtoResiduoLanc, dtoResiduoLanc.DataVencimentoForcadoResiduo, codgruNovoRec, ParcelaRecebida)

                End If

                If ParcelaRecebida.DescontoDinamico Then

                    ' A dynamic-discount installment is generated only when at least one cent of
                    ' principal remains; a principal of 0.009 creates nothing.
                    If ParcelaRecebida.ValorPrincipal >= 0.01 Then
                        If Not GravouHistVenda Then
                            '   GerenciarGravação-Recebimento HISTVENDAS
                            GerVenda.GerenciarGravacaoHistVenda(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda, DTOAssistenteRecebimento.UsuarioLogado, Now, DTOAssistenteRecebimento.DataRecebimento, 13)
                            GravouHistVenda = True
                        End If

                        dtoResiduoLanc = ParcelaRecebida.Clone
                        dtoResiduoLanc.DataCadastro = DTOAssistenteRecebimento.DataRecebimento
                        dtoResiduoLanc.OrigemCusta = 0

                        GeraParcelaDescontoAReceber(DTOAssistenteRecebimento, dtoResiduoLanc, codgruNovoRec, ParcelaRecebida)
                    End If

                End If

                '# preenchendo os dtos para gerar comentário do anexo
                If DTOAssistenteRecebimento.GerarComentarioDaVenda <> "" Then
                    DTOParcVenda = New DTOParcelaVenda

                    DTOParcVenda.Empresa = DTOAssistenteRecebimento.Empresa
                    DTOParcVenda.Obra = ParcelaRecebida.Obra
                    DTOParcVenda.NumeroDaVenda = ParcelaRecebida.NumVenda
                    DTOParcVenda.TipoDaParcela = ParcelaRecebida.TipoParc
                    DTOParcVenda.NumeroDaParcela = ParcelaRecebida.NumParc
                    DTOParcVenda.DataVencimento = ParcelaRecebida.DataVencimento
                    DTOParcVenda.NumeroDaParcelaGeral = ParcelaRecebida.NumParcGer

                    ' The key groups installments by sale. Sale 12 of obra "OB01" gives "VENDAS
                    ' 12-OB01", so every installment of that sale adds to one comment entry.
                    ChaveComentario = "VENDAS " & DTOParcVenda.NumeroDaVenda & "-" & DTOParcVenda.Obra

                    ovColecaoComentarioAnexo.AdicioneComentario(ChaveComentario, DTOParcVenda)

                End If

                obra = ParcelaRecebida.Obra
                numVendas = ParcelaRecebida.NumVenda
            Next

            ' Like the other loops, this one stops at the first parcel with nothing received.
            ' TotalResiduo keeps its receivables and only had the residue value updated
            ' above.
            For Each ParcelaRecebida As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                If Not ParcelaRecebida.ValorLiquidoReceber = ParcelaRecebida.ValorLiquidoRecebido And ParcelaRecebida.ValorLiquidoRecebido = 0.0 Then
                    Exit For
                End If
                If DTOAssistenteRecebimento.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.TotalResiduo Then
                    ' The paid installment is deleted from receivables for every kind except
                    ' TotalResiduo.
                    ExcluirDadosContasReceber(DTOAssistenteRecebimento.Empresa, ParcelaRecebida.Obra, ParcelaRecebida.NumVenda, ParcelaRecebida.NumParc,
                                      ParcelaRecebida.TipoParc, ParcelaRecebida.NumParcGer)
                End If
            Next

            ' Comments are written only for receipts that are not ParteParcelas, and only when a
            ' comment text was given.
            If DTOAssistenteRecebimento.GerarComentarioDaVenda <> "" And Not DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas Then

                '   recupera a chave de ìteração quando é total do recebimento
                IteradorSobreChaveComentario = ovColecaoComentarioAnexo.ObtenhaIteradorDasChaves

                ' Do…Loop While reads the current key before calling Proximo, so the first key is
                ' handled without advancing first. Appending "" turns a Nothing item into an empty
                ' string, which the check below skips.
                Do
                    ChaveComentario = IteradorSobreChaveComentario.ItemCorrente & ""

                    If ChaveComentario <> "" Then
                        ' Each comment is the user's text, then " - ", then the text built from
                        ' every installment collected under that sale's key.
                        GerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Venda,
                                               ChaveComentario,
                                               DTOAssistenteRecebimento.GerarComentarioDaVenda & " - " & ovColecaoComentarioAnexo.ObtenhaStringComentario(ChaveComentario),
                                               Now,
                                               DTOAssistenteRecebimento.UsuarioLogado,
                                               DTOAssistenteRecebimento.Empresa
                                               )
                        ' TipoAnexo.Associativo is the link type passed for every key inserted
                        ' here.
                        GerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Associativo, ChaveComentario, DTOAssistenteRecebimento.Empresa)
                    End If
                Loop While IteradorSobreChaveComentario.Proximo
            End If

            ' Starts as a copy of the received installments. Residue installments are then
            ' appended, or for TotalResiduo they replace the entry at the same index.
            ' GuardoRecebidaPgtoDiv receives the resulting list.
            listParcelaResiduoLanc = DTOAssistenteRecebimento.Parcelas.ToList

            'Grava a tabela:  RECEBEPGTO
            Dim numrecPgto As Integer = New Comp.GerNumControl().GeraNumControl("RECEBEPGTO", DTOAssistenteRecebimento.Empresa)
            Dim OrigemParcela As Integer = 0
            Dim CliCodVenda As Integer = 0

            For Each Parcela As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                If Not Parcela.ValorLiquidoReceber = Parcela.ValorLiquidoRecebido And Parcela.ValorLiquidoRecebido = 0.0 Then
                    Exit For
                End If

                If Parcela.OrigemParc > 0 Then
                    ' The origin is OrigemParc when it is positive, otherwise the installment's
                    ' own number. OrigemParc 0 with NumParc 5 gives origin 5.
                    OrigemParcela = Parcela.OrigemParc
                Else
                    OrigemParcela = Parcela.NumParc
                End If

                'Grava a tabela: RECBIDASPARC com Origem = 0
                If DTOAssistenteRecebimento.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.TotalResiduo Then
                    dtoResiduoLanc = Parcela.Clone
                    ' EParte is True only for ParteParcelas; every other kind records a
                    ' whole-installment receipt.
                    dtoResiduoLanc.EParte = IIf(DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas, True, False)

                    Dim ValorResiduo As Double = 0
                    ValorResiduo = Math.Round(Parcela.ValorResiduoGerado, 2)
                    ' The rounded generated residue wins when it is above zero. For example 12.346
                    ' rounds to 12.35 and is used, while 0.004 rounds to 0.00 and falls back to
                    ' the installment's ValorResiduo.
                    ValorResiduo = IIf(ValorResiduo > 0.0, ValorResiduo, Parcela.ValorResiduo)
                    dtoResiduoLanc.ValorResiduo = ValorResiduo

                    GravarParcelaRecebidas(DTOAssistenteRecebimento, numrecPgto, formasInformadas, dtoResiduoLanc, OrigemParcela)

                End If

                ' CliCodVenda is overwritten on each pass, so GuardoRecebidaPgto gets the client
                ' code of the last installment processed.
                CliCodVenda = Parcela.CodCliente

                If Parcela.ValorResiduoLanc > 0.0 Then
                    Dim ParcResidual As Object
                    ParcResidual = GerarParcelaResiduoRecebida(DTOAssistenteRecebimento, Parcela, numrecPgto, formasInformadas, codgruNovoRec)

                    '# verifica se é integral
                    If DTOAssistenteRecebimento.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.TotalResiduo Then
                        listParcelaResiduoLanc.Add(ParcResidual)
                    Else
                        ' For TotalResiduo the residue installment takes the original's place.
                        ' With Parcelas [A, B] and a posted residue on B, index 1 of the list is
                        ' replaced rather than grown.
                        listParcelaResiduoLanc(DTOAssistenteRecebimento.Parcelas.IndexOf(Parcela)) = ParcResidual
                    End If

                End If

                '   Grava a tabela: RECEBEPGTOITENS
                If DTOAssistenteRecebimento.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.TotalResiduo Then
                    ' The bank value is converted with Comp.MetodosGerais.Dbl before it is passed,
                    ' together with the boleto number, the received value, the surcharge and the
                    ' exclusion reason.
                    GerVenda.AtualizarStatusRecebAuto(DTOAssistenteRecebimento.Empresa, Parcela.Obra, Parcela.NumVenda, Parcela.NumParc,
                                                      Parcela.NumParcGer, Parcela.TipoParc, Comp.MetodosGerais.Dbl(DTOAssistenteRecebimento.Banco), DTOAssistenteRecebimento.SeuNumeroBoleto.ToString,
                                                      Parcela.ValorLiquidoRecebido, Parcela.ValorDoAcrescimo, DTOAssistenteRecebimento.MotivoExclusaoBoleto, DTOAssistenteRecebimento.UsuarioLogado)

                    ' Called once per installment with the whole receipt DTO rather than the
                    ' current installment.
                    CriarControleFinanceiroParcelaBoleto(DTOAssistenteRecebimento)

                End If

                ' Only an order-linked receipt marks the order's installments as Recebido;
                ' receipts without an order are handled after commit through PedidoReceb.
                If DTOAssistenteRecebimento.NumeroPedido > 0 Then
                    AtualizarStatusParcelaPedidoRecebimento(DTOAssistenteRecebimento.Empresa, Parcela.Obra, Parcela.NumVenda, Parcela.NumParc, Parcela.NumParcGer, Parcela.TipoParc, EnumeradoresVenda.StatusPedidoRecebimentoCartao.Recebido, DTOAssistenteRecebimento.NumeroPedido)
                End If

            Next

            '    ''Grava a tabela: PARRECBIDAS

            If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas Then

                Dim ResultadoPP As New Comp.ResultadoExecucao
                ' A failed partial-installment write rolls back and returns its own result, so the
                ' caller gets GravaParteParcela's message and not a generic one.
                ResultadoPP = GravaParteParcela(DTOAssistenteRecebimento)
                If Not ResultadoPP.Sucesso Then
                    ResultadoSucesso = ResultadoPP
                    Mgr.RollbackTransaction()
                    Return ResultadoPP
                End If

            ElseIf (DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalParcelas Or
                DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalResiduo) AndAlso
                DTOAssistenteRecebimento.ValorJurosPreDatado > 0 Then
                'aqui é a gravação do juros pre-datado
                GravaNovaParcela(DTOAssistenteRecebimento)

            End If

            ' The literal 5 and the omitted optional argument are passed unchanged;
            ' UtilGeraParcela is handed over here and read right after GuardoRecebidaPgtoDiv.
            GuardoRecebidaPgto(numrecPgto, dtoFormaPagamento, DTOAssistenteRecebimento, DTOAssistenteRecebimento.conciliaAuto, CliCodVenda, 5, , UtilGeraParcela)

            Dim ResultadoTotal As New Comp.ResultadoExecucao

            ResultadoTotal = GuardoRecebidaPgtoDiv(numrecPgto, dtoFormaPagamento, DTOAssistenteRecebimento, listParcelaResiduoLanc, formasInformadas)
            ' Same pattern as the partial-installment write: roll back and return the failing
            ' result untouched.
            If Not ResultadoTotal.Sucesso Then
                ResultadoSucesso = ResultadoTotal
                Mgr.RollbackTransaction()
                Return ResultadoTotal
            End If

            InserirControleFinanceiroRecebePgto(numrecPgto, DTOAssistenteRecebimento)

            If UtilGeraParcela = True Then
                ' The received values are recalculated only when UtilGeraParcela is True at this
                ' point.
                AtualizaValorRecebidas(DTOAssistenteRecebimento, formasInformadas, numrecPgto, dtoFormaPagamento)
            End If

            If DTOAssistenteRecebimento.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.TotalResiduo Then

                '# Marca a Venda como Recebida para Fechamento
                For Each item As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                    If Not item.ValorLiquidoReceber = item.ValorLiquidoRecebido And item.ValorLiquidoRecebido = 0.0 Then
                        Exit For
                    End If

                    ' Runs once per installment, so a sale with several installments in this
                    ' receipt is marked paid several times; the same stop test as the earlier
                    ' loops applies.
                    QuitarVendaRecebida(DTOAssistenteRecebimento.Empresa, item.Obra, item.NumVenda,
                                        DTOAssistenteRecebimento.DataRecebimento, DTOAssistenteRecebimento.UsuarioLogado)
                Next

            End If

            If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas Then
                ' Receives the whole list, unlike the per-installment updates above.
                AlteraStatusParcela(DTOAssistenteRecebimento.Empresa, DTOAssistenteRecebimento.Parcelas)
            End If

            ' Discount points and discount comments are saved only for installments that really
            ' left receivables, which excludes TotalResiduo.
            If DTOAssistenteRecebimento.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.TotalResiduo AndAlso olCampanhaDesconto.Count > 0 Then
                ovGerenciadorPontuaçãoDesconto.GravarParcelasNaTabelaRecebidasPontuacaoDesconto(olCampanhaDesconto)
                ovGerenciadorPontuaçãoDesconto.GravarComentariosDeParcelasComDescontoDaUltimaParcela(ovGerenciadorPontuaçãoDesconto.MontaListaDeComentariosDeParcelasComDescontoDaUltimaParcela(olCampanhaDesconto), DTOAssistenteRecebimento.UsuarioLogado)
            End If

            'Pix Cobrança
            novoStatusPix = VerificaNovoStatusParaPix(DTOAssistenteRecebimento.LocalRecebimento)
            Dim PixCobrancaRep As New Repositorio.PixTransacaoCob
            PixCobrancaRep = RetornarCobrancasPixDasParcelas(DTOAssistenteRecebimento.Parcelas, DTOAssistenteRecebimento.TxidTransacaoPix, DTOAssistenteRecebimento.Empresa)
            While PixCobrancaRep.DefaultView.EOF = False
                GerPixCobranca.StatusPixAlterado(novoStatusPix, String.Empty, Nothing, Nothing, 1, PixCobrancaRep.Txid_Ptc)
                PixCobrancaRep.MoveNext()
            End While

            '   Confirma as operações do recebimento:
            If Not DTOAssistenteRecebimento.EhRecebimentoDeBoleto AndAlso Not DTOAssistenteRecebimento.EhRecebimentoDeFinanciamentoAssociativo Then

                ' Commit and webhooks happen only when this method opened the transaction, so
                ' webhooks fire only after the data they report has been committed.
                If Not DTOAssistenteRecebimento.EhRecebimentoIntermediarioDigital Then

                    'Confirmando a transação
                    Mgr.CommitTransaction()

                    '# Status da venda podendo ser: Aguardando Aprovacao, Aprovada, Em Andamento, Contemplada, Finalizada, Cancelada
                    If obra <> String.Empty And numVendas > 0 Then
                        GerVenda.DispararWebhookStatusVenda(DTOAssistenteRecebimento.Empresa, obra, numVendas)
                    End If

                    '# Status de recebimento pra cada parcela recebida
                    For Each item As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                        ' Installments with an empty obra or type, or a zero sale, installment or
                        ' general number, get no webhook.
                        If item.Obra <> String.Empty And item.NumVenda > 0 And item.NumParc > 0 And item.NumParcGer > 0 And item.TipoParc <> String.Empty Then
                            GerVenda.DispararWebhookRecebimentoParcela(DTOAssistenteRecebimento.Empresa, item.Obra, item.NumVenda, item.NumParc, item.NumParcGer, item.TipoParc, EnumeradoresVenda.StatusParcela.Recebida)
                        End If
                    Next

                    '# Status geral da venda após pagamento - Em Andamento, Contemplada, Finalizada
                    If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas Or
                        DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalParcParteRes Then
                        ' Partial kinds can change the sale's overall state, so a maintenance
                        ' webhook is sent for the last sale processed.
                        GerVenda.DispararWebhookManutencaoVenda(DTOAssistenteRecebimento.Empresa, obra, numVendas)
                    End If

                End If

                ' This runs for digital-intermediary receipts as well, since it sits outside the
                ' inner check; it cancels the orders stored in PedidoReceb before the transaction
                ' began.
                If DTOAssistenteRecebimento.NumeroPedido = 0 Then
                    'Cancelar pedidos sem Receb e associados as Parcelas marcadas
                    CancelarPedidoDaParcelaEmRecebimento(DTOAssistenteRecebimento.PedidoReceb, DTOAssistenteRecebimento.UsuarioLogado)
                End If

                'Atualiza coluna ConciliarDeposito na REcebePgto após recebimentos aprovados
                AtualizarColunaConciliarDeposito()
            End If

            '   Exclui boleto e nossonumero da tabela: sarqConPar
            If Not DTOAssistenteRecebimento.EhRecebimentoDeBoleto AndAlso Not DTOAssistenteRecebimento.EhRecebimentoDeFinanciamentoAssociativo AndAlso Not DTOAssistenteRecebimento.EhRecebimentoIntermediarioDigital Then
                ' The logged user's stored boletos of both the Venda and Proposta types are
                ' removed, only for receipts this method committed itself.
                Dim GerBoleto As New Comp.Boletos.GerBoleto()
                GerBoleto.ExcluiBoleto(DTOAssistenteRecebimento.UsuarioLogado, TipoBoleto.Venda)
                GerBoleto.ExcluiBoleto(DTOAssistenteRecebimento.UsuarioLogado, TipoBoleto.Proposta)
            End If

            ' Only the first installment's intermediary fee is checked, and Item(0) requires
            ' Parcelas to have at least one entry.
            If DTOAssistenteRecebimento.EhRecebimentoIntermediarioDigital And DTOAssistenteRecebimento.Parcelas.Item(0).ValorTaxaBolIntermediario > 0 Then
                CriarControleFinanceiroParcelaBoletoIntermediario(DTOAssistenteRecebimento)
            End If

            ' The sale is taken from the first installment, so a receipt covering several sales
            ' links missing collection clients only for that first sale.
            If GervendaUau.VendaPossuiClienteCobranca(DTOAssistenteRecebimento.Empresa, DTOAssistenteRecebimento.Parcelas.FirstOrDefault.Obra, DTOAssistenteRecebimento.Parcelas.FirstOrDefault.NumVenda) Then
                GervendaUau.InserirVinculoParcelasSemClienteCobranca(DTOAssistenteRecebimento.Empresa, DTOAssistenteRecebimento.Parcelas.FirstOrDefault.Obra, DTOAssistenteRecebimento.Parcelas.FirstOrDefault.NumVenda)
            End If

            Return ResultadoSucesso

        Catch ex As Exception
            If Not DTOAssistenteRecebimento.EhRecebimentoDeBoleto AndAlso Not DTOAssistenteRecebimento.EhRecebimentoDeFinanciamentoAssociativo AndAlso Not DTOAssistenteRecebimento.EhRecebimentoIntermediarioDigital Then
                Mgr.RollbackTransaction()
            End If
            ' Throw without an argument rethrows the original exception with its stack trace after
            ' the conditional rollback.
            Throw
        End Try
    End Function

End Class
End Namespace
