' Records how a receipt was paid and updates the matching sales-contract installment data through
' ad-hoc SQL and repository objects. GuardoPropostaRecebidaPgto is the entry point for payment
' forms: it calls the cheque, goods, cash, electronic-credit and card writers in that order, and
' each writes one PropostaRecebePgto row per item of its own list in DTOFormaPagamento. Only the
' electronic-credit writer decides whether a bank deposit is made, and reports that back through
' the ByRef deposito flag. The other methods stand alone: they update installment status or value,
' fill conciliation dates, record the billing client, or load owner costs for one installment.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports System.Text

Namespace Gerenciadores
Partial Public Class GerRecebimento

    ''' <summary>
    ''' Sorts the installments by Obra and skips any whose Obra equals the last one handled, so
    ''' consecutive installments of the same obra produce no further SQL. The statement moves
    ''' installments of that empresa and obra from Status_Prc 1 to 0. obraAtual starts as "", and VB
    ''' string equality treats Nothing as "", so installments with an empty or Nothing Obra sort
    ''' first and are always skipped.
    ''' </summary>
    Public Sub AlteraStatusParcela(ByVal empresa As Integer, ByVal parcelas As List(Of DTORecebimentoParcela))
        Dim parcela As DTORecebimentoParcela
        Dim query As StringBuilder = New StringBuilder
        Dim repos As ContasReceber = New ContasReceber
        Dim obraAtual As String = ""

        Try

            ' The sort is what makes the skip at the loop head work; unsorted, an obra that
            ' reappears later would be handled again.
            parcelas = parcelas.OrderBy(Function(f) f.Obra).ToList

            For Each parcela In parcelas

                If obraAtual = parcela.Obra Then Continue For

                With query
                    .Append(" UPDATE " & repos.QuerySource & " SET ")
                    .Append("Status_Prc" & " = 0 ")
                    .Append(" WHERE ")
                    .Append("Empresa_prc" & " = " & empresa & " AND ")
                    ' Single quotes inside Obra are doubled so the value stays one SQL string
                    ' literal.
                    .Append("Obra_Prc" & " = '" & Replace(parcela.Obra, "'", "''") & "' AND ")
                    .Append("Status_Prc" & " = " & 1)
                End With

                ' Set only after the statement is built, so the comparison above always refers to
                ' the previously handled obra.
                obraAtual = parcela.Obra

                repos.ExecuteSql(query.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Next

        Catch ex As Exception
            ' Rethrows with the original stack trace; the Try block adds no handling of its own.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds the billing-client INSERT for one installment through GerVenda, runs it, and then
    ''' asks GerVenda to create any links still missing for that sale's installments. The order
    ''' matters because the link step runs after the client row exists.
    ''' </summary>
    Public Sub GravarClienteCobranca(ByVal empresa As Integer, ByVal parcela As DTORecebimentoParcela, ByVal numClienteCobranca As Integer)
        Dim geraVenda As New GerVenda
        Dim parcRepos As New ParcelaClientesCobranca
        Dim sql As String

        Try

            ' The installment key passed on is empresa, Obra, NumVenda, NumParc, NumParcGer and
            ' TipoParc.
            sql = geraVenda.RetornaSQLInsertClienteCobranca(empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc, numClienteCobranca)

            parcRepos.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' Finalmente insere o possível vínculo necessário
            geraVenda.InserirVinculoParcelasSemClienteCobranca(empresa, parcela.Obra, parcela.NumVenda)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites Valor_ppar of each proposal installment with its net amount received, one UPDATE
    ''' per installment, keyed only by NumVenda, NumParc, TipoParc and NumParcGer.
    ''' </summary>
    Public Sub AlteraValorParcelaProposta(ByVal parcelas As List(Of DTORecebimentoParcela))
        Dim parcela As DTORecebimentoParcela
        Dim query As StringBuilder = New StringBuilder
        Dim repos As PropostaParcela = New PropostaParcela

        Try

            parcelas = parcelas.OrderBy(Function(f) f.Obra).ToList

            ' Example of the skip test: receivable 100 and received 0 is skipped; receivable 100
            ' and received 60 sets the value to 60; receivable 0 and received 0 is not skipped and
            ' sets the value to 0.
            For Each parcela In parcelas

                ' A parcel with nothing received keeps its value.
                If parcela.ValorLiquidoReceber <> parcela.ValorLiquidoRecebido And parcela.ValorLiquidoRecebido = 0 Then
                    Continue For
                End If

                ' Cleared on each pass, so every executed command holds only this installment's
                ' UPDATE.
                query.Clear()

                With query
                    .Append(" UPDATE " & repos.QuerySource & " SET ")
                    ' The comma is replaced so that a culture with a decimal comma still yields an
                    ' SQL number, for example 60,5 becomes 60.5.
                    .Append("Valor_ppar" & " = " & parcela.ValorLiquidoRecebido.ToString.Replace(",", ".") & "")
                    .Append(" WHERE ")
                    .Append("NumProp_ppar" & " = " & parcela.NumVenda & " AND ")
                    .Append("NumParc_ppar" & " = " & parcela.NumParc & " AND ")
                    .Append("Tipo_pPar" & " = '" & Replace(parcela.TipoParc, "'", "''") & "' AND ")
                    .Append("NumParcGer_ppar" & " = " & parcela.NumParcGer & "")
                End With

                repos.ExecuteSql(query.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs a single set-based UPDATE ... FROM ... INNER JOIN, with no parameters. It copies the
    ''' statement date Data_doc into DataConciliacao_Rpg for every receipt that matches a statement
    ''' line on empresa, bank, account and deposit number.
    ''' </summary>
    Public Sub AtualizarDataConciliacao()
        Dim query As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim repos As RecebePgto = New RecebePgto
        Dim reposExt As Extrato = New Extrato

        Try
            With query
                .Append(" UPDATE " & repos.QuerySource & " SET ")
                .Append("DataConciliacao_Rpg" & " = " & "Data_doc")
                .Append(" FROM " & repos.QuerySource & " ")
                .Append(" INNER JOIN " & reposExt.QuerySource & " ")
                .Append(" ON " & "Empresa_rpg" & " = " & "Empresa_doc")
                .Append(" AND " & "BancoDep_Rpg" & " = " & "Banco_doc")
                .Append(" AND " & "ContaDep_Rpg" & " = " & "Conta_doc")
                ' NumDep_Rpg is cast to VARCHAR so it is compared as text with Numero_doc; a
                ' number with leading zeros on one side would not match.
                .Append(" AND CAST(" & "NumDep_Rpg" & " AS VARCHAR) = " & "Numero_doc")
                .Append(" WHERE ")
                .Append("Tipo_doc" & " = 1" & " AND ")
                ' Only receipts without a conciliation date are touched, so running the method
                ' again leaves dates already filled unchanged.
                .Append("DataConciliacao_Rpg" & " IS NULL" & " ")
            End With

            repos.ExecuteSql(query.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets an equality filter on all six installment key columns, loads the matching rows with the
    ''' conditions joined by AND, and returns the loaded repository itself, which the caller reads
    ''' the rows from.
    ''' </summary>
    Public Function BucarCustasProprietarioContasReceber(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer,
                                                         ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipo As String) _
                                                         As CustasProprietarioContasReceber
        Dim repos As New CustasProprietarioContasReceber
        Try
            With repos.Where()
                .EmpresaCpd_cpcr.Value = empresa
                .Obra_cpcr.Value = obra
                .NumVend_cpcr.Value = numVenda
                .NumParc_cpcr.Value = numParc
                .NumParcGer_cpcr.Value = numParcGer
                .TipoPar_cpcr.Value = tipo
            End With
            repos.Query.Load("AND")
            Return repos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes status 0 to every writer. tipoFechamento, tipoFechamentoRealizado and deposito reach
    ''' only the electronic-credit writer, so deposito keeps the caller's value when there are no
    ''' electronic credits.
    ''' </summary>
    Public Sub GuardoPropostaRecebidaPgto(ByVal numRecebimento As Double,
                                         ByVal dtoFormaPagamento As DTOFormaPagamento,
                                         ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByVal codCliente As Integer, ByVal tipoFechamento As Byte, ByVal tipoFechamentoRealizado As Byte,
                                   ByRef deposito As Boolean)

        Try

            GravaDadosPropostaRecebePgtoCheque(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente)

            GravaDadosPropostaRecebePgtoBens(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente)

            GravaDadosPropostaRecebePgtoDinheiro(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente)

            ' This is the only step that can set deposito.
            GravaDadosPropostaRecebePgtoCreditoEletronico(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente, tipoFechamento, tipoFechamentoRealizado, deposito)

            GravaDadosPropostaRecebePgtoCartao(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes one row of type "C" per cheque, copying the cheque's bank, agency, account, number
    ''' and post-date. The person who received the cheque is stored as both the responsible user and
    ''' the user.
    ''' </summary>
    Public Sub GravaDadosPropostaRecebePgtoCheque(ByVal numRecebimento As Double,
                                                  ByVal dtoFormaPagamento As DTOFormaPagamento,
                                                  ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                                  ByVal status As Integer, ByVal codCliente As Integer)
        Dim repos As PropostaRecebePgto
        Dim insert As PropostaRecebePgtoInfo

        Try
            repos = New PropostaRecebePgto

            For Each cheque As DTOCheque In dtoFormaPagamento.Cheques
                insert = New PropostaRecebePgtoInfo()

                insert.NumReceb_prpg = numRecebimento
                insert.Tipo_prpg = "C"
                insert.NumCont_prpg = cheque.NumeroControle
                insert.BancoChq_prpg = cheque.Banco
                insert.AgenciaChq_prpg = cheque.Agencia
                insert.ContaChq_prpg = cheque.Conta
                insert.ProrrogaChq_prpg = cheque.Predatado
                insert.Cheque_prpg = cheque.NumCheque
                insert.DataCad_prpg = cheque.DataCadastro
                insert.Valor_prpg = cheque.Valor
                insert.DescTit_prpg = cheque.Titular
                insert.UserResp_prpg = cheque.QuemRecebeu
                insert.User_prpg = cheque.QuemRecebeu
                insert.Status_prpg = status
                insert.Cliente_prpg = codCliente
                insert.Empresa_prpg = DTOAssistenteRecebimento.Empresa


                repos.Insert(insert)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row of type "B" per good received, using NumBem as the control number and "0" in
    ''' every cheque-only column. Unlike the other writers, it stores QuemRespons as the responsible
    ''' user and QuemRecebeu as the user.
    ''' </summary>
    Public Sub GravaDadosPropostaRecebePgtoBens(ByVal numRecebimento As Double,
                                                ByVal dtoFormaPagamento As DTOFormaPagamento,
                                                ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                                ByVal status As Integer, ByVal codCliente As Integer)
        Dim repos As PropostaRecebePgto
        Dim insert As PropostaRecebePgtoInfo

        Try
            repos = New PropostaRecebePgto

            For Each bens As DTOBens In dtoFormaPagamento.Bens
                insert = New PropostaRecebePgtoInfo()

                insert.NumReceb_prpg = numRecebimento
                insert.Tipo_prpg = "B"
                insert.NumCont_prpg = bens.NumBem
                insert.BancoChq_prpg = "0"
                insert.AgenciaChq_prpg = "0"
                insert.ContaChq_prpg = "0"
                ' Goods have no post-date of their own, so the receipt date fills that column.
                insert.ProrrogaChq_prpg = DTOAssistenteRecebimento.DataRecebimento
                insert.Cheque_prpg = "0"
                insert.DataCad_prpg = bens.DataRecebeu
                insert.Valor_prpg = bens.Valor
                insert.DescTit_prpg = bens.Descricao
                insert.UserResp_prpg = bens.QuemRespons
                insert.User_prpg = bens.QuemRecebeu
                insert.Status_prpg = status
                insert.Cliente_prpg = codCliente
                insert.Empresa_prpg = DTOAssistenteRecebimento.Empresa

                repos.Insert(insert)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row of type "D" per cash entry, with a fixed description and "0" in the
    ''' cheque-only columns.
    ''' </summary>
    Public Sub GravaDadosPropostaRecebePgtoDinheiro(ByVal numRecebimento As Double,
                                                    ByVal dtoFormaPagamento As DTOFormaPagamento,
                                                    ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                                    ByVal status As Integer, ByVal codCliente As Integer)
        Dim repos As PropostaRecebePgto
        Dim insert As PropostaRecebePgtoInfo

        Try
            repos = New PropostaRecebePgto

            For Each dinheiro As DTODinheiro In dtoFormaPagamento.Dinheiro
                insert = New PropostaRecebePgtoInfo()

                insert.NumReceb_prpg = numRecebimento
                insert.Tipo_prpg = "D"
                insert.NumCont_prpg = dinheiro.NumControle
                insert.BancoChq_prpg = "0"
                insert.AgenciaChq_prpg = "0"
                insert.ContaChq_prpg = "0"
                insert.ProrrogaChq_prpg = DTOAssistenteRecebimento.DataRecebimento
                insert.Cheque_prpg = "0"
                insert.DataCad_prpg = dinheiro.DataRecebeu
                insert.Valor_prpg = dinheiro.Valor
                insert.DescTit_prpg = "PGTO EM DINHEIRO"
                ' QuemRecebeu must not be Nothing, since ToUpper is called on it for both user
                ' columns.
                insert.UserResp_prpg = dinheiro.QuemRecebeu.ToUpper
                insert.User_prpg = dinheiro.QuemRecebeu.ToUpper
                insert.Status_prpg = status
                insert.Cliente_prpg = codCliente
                insert.Empresa_prpg = DTOAssistenteRecebimento.Empresa

                repos.Insert(insert)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless there are electronic credits. It first decides whether the credits
    ''' become a bank deposit, then writes one row of type "E" per credit. When a deposit is made,
    ''' each row is also linked to one shared financial control number and its conciliation date is
    ''' updated. For boleto receipts, each row is instead matched against the return-file table.
    ''' </summary>
    Public Sub GravaDadosPropostaRecebePgtoCreditoEletronico(ByVal numRecebimento As Double,
                                                             ByVal dtoFormaPagamento As DTOFormaPagamento,
                                                             ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                                             ByVal status As Integer, ByVal codCliente As Integer,
                                                             ByVal tipoFechamento As Byte, ByVal tipoFechamentoRealizado As Byte,
                                                             ByRef deposito As Boolean)
        Dim repos As New PropostaRecebePgto
        Dim insert As PropostaRecebePgtoInfo
        Dim numcontrolFinanceiro As Long
        Dim gerFechamento As New Comp.GerFechamFiscal
        Dim valorTotalDeposito As Double = 0

        Dim dataRecebimento As Date
        Dim geraNumControl As New Comp.GerNumControl
        Dim repositoryEntSaiEmpAplicProposta As New EntSaiEmpAplicPropostaRecebePgtoInfo
        Dim reposEntSaiEmpAplicPropostaPgto As New EntSaiEmpAplicPropostaRecebePgto
        Dim numcontrolToPropostaRePgto As Integer

        Try
            If dtoFormaPagamento.CredEletro.Count() > 0 Then

                ' deposito is reset here, so the caller's value is replaced only when electronic
                ' credits exist.
                deposito = False

                ' -1 marks that no financial control number has been drawn yet.
                numcontrolFinanceiro = -1

                ' A deposit needs a bank and an account and must not come from a boleto receipt.
                ' Because of this, the deposit branch and the boleto branch below never both run
                ' in one call. Banco must hold a numeric string, since it is converted with CInt.
                If Not String.IsNullOrEmpty(DTOAssistenteRecebimento.Banco) And
                                   Not String.IsNullOrEmpty(DTOAssistenteRecebimento.Conta) And
                                   Not DTOAssistenteRecebimento.EhRecebimentoDeBoleto Then

                    If gerFechamento.FechouCaixaContabil(DTOAssistenteRecebimento.DataRecebimento, tipoFechamento,
                                                            DTOAssistenteRecebimento.Empresa, DTOAssistenteRecebimento.DataRecebimento,
                                                            tipoFechamentoRealizado, CInt(DTOAssistenteRecebimento.Banco),
                                                            DTOAssistenteRecebimento.Conta, True).Sucesso Then
                        deposito = True
                    End If
                End If

                If deposito Then
                    ' One control number covers the whole deposit. For example, credits of 150 and
                    ' 50 give valorTotalDeposito 200, a single control number, and two rows that
                    ' both point to it.
                    numcontrolFinanceiro = geraNumControl.GeraNumControl("Controles-Financeiros", DTOAssistenteRecebimento.Empresa)

                    For Each credEle As DTOCreditoEletronico In dtoFormaPagamento.CredEletro
                        valorTotalDeposito += credEle.Valor
                    Next

                    ' esse método apenas grava o depósito
                    GerarControleFinanceiro(DTOAssistenteRecebimento, numcontrolFinanceiro, valorTotalDeposito, dataRecebimento, codCliente)
                End If

                For Each credEle As DTOCreditoEletronico In dtoFormaPagamento.CredEletro
                    insert = New PropostaRecebePgtoInfo()

                    insert.NumReceb_prpg = numRecebimento
                    insert.Tipo_prpg = "E"
                    insert.NumCont_prpg = credEle.NumControle
                    insert.BancoChq_prpg = "0"
                    insert.AgenciaChq_prpg = "0"
                    insert.ContaChq_prpg = "0"
                    insert.ProrrogaChq_prpg = DTOAssistenteRecebimento.DataRecebimento
                    insert.Cheque_prpg = "0"
                    insert.DataCad_prpg = credEle.DataRecebimento
                    insert.Valor_prpg = credEle.Valor
                    ' The description prefix tells boleto receipts from others.
                    insert.DescTit_prpg = IIf(DTOAssistenteRecebimento.EhRecebimentoDeBoleto, "{RE}PGTO CRED. ELETRONICO", "{AR}PGTO CRED ELETRONICO")
                    insert.UserResp_prpg = credEle.QuemRecebeu
                    insert.User_prpg = credEle.QuemRecebeu
                    ' The status parameter is not used here; rows are written with status 1 when
                    ' deposited and 0 otherwise.
                    insert.Status_prpg = IIf(deposito = True, 1, 0)
                    insert.Cliente_prpg = codCliente
                    insert.Empresa_prpg = DTOAssistenteRecebimento.Empresa

                    ' The key returned by Insert is needed to link this row to the deposit and to
                    ' update its conciliation date.
                    numcontrolToPropostaRePgto = repos.Insert(insert)

                    If deposito Then
                        ' The same link object is reused for every credit, and each of its fields
                        ' is overwritten before each Insert.
                        repositoryEntSaiEmpAplicProposta.Empresa_es = DTOAssistenteRecebimento.Empresa
                        repositoryEntSaiEmpAplicProposta.Banco_es = DTOAssistenteRecebimento.Banco
                        repositoryEntSaiEmpAplicProposta.Conta_es = DTOAssistenteRecebimento.Conta
                        ' EntSai_es is always written as 0 for these links.
                        repositoryEntSaiEmpAplicProposta.EntSai_es = 0
                        repositoryEntSaiEmpAplicProposta.Num_es = numcontrolFinanceiro
                        repositoryEntSaiEmpAplicProposta.Num_prpg = numcontrolToPropostaRePgto
                        reposEntSaiEmpAplicPropostaPgto.Insert(repositoryEntSaiEmpAplicProposta)

                        AtualizarDataConciliacaoNoRecebimentoProposta(numcontrolToPropostaRePgto, dataRecebimento)
                    End If

                    If DTOAssistenteRecebimento.EhRecebimentoDeBoleto AndAlso
                       Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.NomeTabelaTemporariaDosArquivosDeRetorno) Then
                        ' Runs only when a temporary table name is given. The SQL is built from
                        ' the assistant data and the row that was just inserted.
                        repos.ExecuteSql(Me.RetornarSqlUpdateRetornoCobrancaPropostaRecebePgto(DTOAssistenteRecebimento, insert), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row of type "T" per card payment, using the bank, agency and account linked to
    ''' the card's terminal, and then passes the same row to GravaDadosPropostaRecebePgtoCartaoCred.
    ''' </summary>
    Public Sub GravaDadosPropostaRecebePgtoCartao(ByVal numRecebimento As Double,
                                                  ByVal dtoFormaPagamento As DTOFormaPagamento,
                                                  ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                                  ByVal status As Integer, ByVal codCliente As Integer)
        Dim repos As New PropostaRecebePgto
        ' A single row object is created once and reused for every card, and all of its fields are
        ' set again on each pass.
        Dim insert As New PropostaRecebePgtoInfo
        Dim geraMeioPagamento As New Comp.GerMeioPagamento
        Dim resultBusca As New UAUADODB.Recordset


        Try

            For Each cartao As DTOCartao In dtoFormaPagamento.Cartao
                ' The second argument is passed as 0.
                resultBusca = geraMeioPagamento.BuscaTerminalContaCorrente(cartao.NumTerminal, 0)

                ' A card whose terminal has no current-account row is skipped without any row
                ' being written.
                If resultBusca.EOF Then Continue For

                insert.NumReceb_prpg = numRecebimento
                insert.Tipo_prpg = "T"
                insert.NumCont_prpg = cartao.NumControle
                ' Banco_est must convert to Short, and Agencia_banco and Conta_est are stored as
                ' text.
                insert.BancoChq_prpg = CShort(resultBusca.Fields("Banco_est").Value)
                insert.AgenciaChq_prpg = CStr(resultBusca.Fields("Agencia_banco").Value)
                insert.ContaChq_prpg = CStr(resultBusca.Fields("Conta_est").Value)
                insert.ProrrogaChq_prpg = DTOAssistenteRecebimento.DataRecebimento
                insert.Cheque_prpg = "0"
                insert.DataCad_prpg = cartao.DataRecebimento
                insert.Valor_prpg = cartao.Valor
                insert.DescTit_prpg = cartao.Comprovante
                insert.UserResp_prpg = cartao.QuemRecebeu
                insert.User_prpg = cartao.QuemRecebeu
                insert.Status_prpg = status
                insert.Cliente_prpg = codCliente
                insert.Empresa_prpg = DTOAssistenteRecebimento.Empresa


                repos.Insert(insert)

                ' Called after Insert, so it receives the row exactly as it was written for this
                ' card.
                GravaDadosPropostaRecebePgtoCartaoCred(insert, cartao)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
End Namespace
