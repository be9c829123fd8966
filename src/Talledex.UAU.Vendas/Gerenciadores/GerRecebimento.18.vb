' Records how a receipt was paid, writing one payment row per cheque, goods item, cash entry,
' electronic credit and card through the RecebePgto repository, plus card detail rows for receipts
' and for proposals. GuardoRecebidaPgto drives the flow: it calls the writer for each payment type
' in a fixed order, and every writer gets the same receipt number, client and company. For
' electronic credit, the writer may first check the accounting close, draw a deposit control
' number and call GerarDeposito, and then stamp that deposit on every credit row. For boleto
' receipts it also updates the return-file temporary table using SQL built here. Every method
' rethrows exceptions unchanged, so a failure stops the remaining writers, and inserts already
' sent are not undone here.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Parcela
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Entidades
Imports Talledex.UAU.Vendas.Enumeradores
Imports UAUADODB
Namespace Gerenciadores

    Partial Public Class GerRecebimento

#Region "RECEBIMENTO"

#Region "PROPOSTA"

        ''' <summary>
        ''' Builds one card detail row for a proposal payment and inserts it. Key, company, bank and
        ''' account come from the proposal payment, and the terminal, NSU, reference, authorization
        ''' and modality come from the card DTO.
        ''' </summary>
        Public Sub GravaDadosPropostaRecebePgtoCartaoCred(ByVal propostaRecebePgto As PropostaRecebePgtoInfo,
                                               ByVal dtoCartao As DTOCartao)
            Dim objPropostaRecebePgtoCartao As New PropostaRecebePgtoCartao
            Dim objPropostaRecebePgtoCartaoInfo As New PropostaRecebePgtoCartaoInfo
            Try
                ' The detail row is tied to its proposal payment only through Num_prpg, so that
                ' number must already be set on propostaRecebePgto.
                objPropostaRecebePgtoCartaoInfo.NumPrpg_prpc = propostaRecebePgto.Num_prpg
                objPropostaRecebePgtoCartaoInfo.NumTerminal_prpc = dtoCartao.NumTerminal
                objPropostaRecebePgtoCartaoInfo.NSU_prpc = dtoCartao.NSU
                objPropostaRecebePgtoCartaoInfo.NumReferencia_prpc = dtoCartao.NumReferencia
                objPropostaRecebePgtoCartaoInfo.CodAutorizacao_prpc = dtoCartao.CodAutorizacao
                ' CShort raises an OverflowException if the modality falls outside the Int16
                ' range, and nothing is inserted.
                objPropostaRecebePgtoCartaoInfo.Modalidade_prpc = CShort(dtoCartao.Modalidade)
                objPropostaRecebePgtoCartaoInfo.Empresa_prpc = propostaRecebePgto.Empresa_prpg
                ' Bank and account are read from the proposal's cheque bank and account fields,
                ' not from the card DTO.
                objPropostaRecebePgtoCartaoInfo.Banco_prpc = propostaRecebePgto.BancoChq_prpg
                objPropostaRecebePgtoCartaoInfo.Conta_prpc = propostaRecebePgto.ContaChq_prpg

                ' Only a modality above 1 keeps the DTO's installment count. For example, modality
                ' 2 with TotalParcelas 3 stores 3, while modality 1 with TotalParcelas 3 stores 1.
                If dtoCartao.Modalidade > 1 Then
                    objPropostaRecebePgtoCartaoInfo.TotalParcelas_prpc = CShort(dtoCartao.TotalParcelas)
                Else
                    objPropostaRecebePgtoCartaoInfo.TotalParcelas_prpc = 1
                End If
                objPropostaRecebePgtoCartao.Insert(objPropostaRecebePgtoCartaoInfo)
            Catch ex As Exception
                ' A bare Throw keeps the original stack trace for the caller.
                Throw
            End Try
        End Sub

#End Region

#Region "RECEBIMENTO"

        ''' <summary>
        ''' Writes every payment type of one receipt by calling each writer with status 0. The
        ''' electronic-credit writer does not use that status; it derives 0 or 1 from whether a
        ''' deposit was made. conciliaAutomatico and deposito are ByRef, so the caller sees what the
        ''' electronic-credit step leaves in them.
        ''' </summary>
        Public Sub GuardoRecebidaPgto(ByVal numRecebimento As Double,
                                 ByVal dtoFormaPagamento As DTOFormaPagamento,
                                 ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                 ByRef conciliaAutomatico As Boolean,
                                 ByVal codCliente As Integer,
                                 ByVal tipoFechamento As Byte,
                                 ByVal tipoFechamentoRealizado As Byte,
                                 ByRef deposito As Boolean)
            Try
                ' Fixed order: cheques, goods, cash, electronic credit, cards. A writer whose
                ' collection is empty inserts nothing and the next one still runs.
                GravaDadosRecebePgtoCheque(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente)
                GravaDadosRecebePgtoBens(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente)
                GravaDadosRecebePgtoDinheiro(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente)
                ' deposito is only reset inside this call when there is at least one electronic
                ' credit. With no credits, the caller's incoming value comes back unchanged.
                GravaDadosRecebePgtoCreditoEletronico(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, conciliaAutomatico, 0, codCliente, tipoFechamento, tipoFechamentoRealizado, deposito)
                GravaDadosRecebePgtoCartao(numRecebimento, dtoFormaPagamento, DTOAssistenteRecebimento, 0, codCliente)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Inserts one payment row of type "C" per cheque, copying bank, agency, account, number,
        ''' predated date, value and holder from each DTOCheque.
        ''' </summary>
        Public Sub GravaDadosRecebePgtoCheque(ByVal numRecebimento As Double,
                                              ByVal dtoFormaPagamento As DTOFormaPagamento,
                                              ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                              ByVal status As Integer,
                                              ByVal codCliente As Integer)
            Dim objRecebePgto As RecebePgto
            Dim objRecebePgtoInfo As RecebePgtoInfo
            Try
                objRecebePgto = New RecebePgto
                ' An empty Cheques list inserts nothing. If the list is Nothing, For Each throws
                ' NullReferenceException before any row is written.
                For Each dtoCheque As DTOCheque In dtoFormaPagamento.Cheques
                    ' A new info object per cheque keeps values from one cheque from carrying into
                    ' the next row.
                    objRecebePgtoInfo = New RecebePgtoInfo
                    objRecebePgtoInfo.NumReceb_Rpg = numRecebimento
                    objRecebePgtoInfo.Tipo_Rpg = "C"
                    objRecebePgtoInfo.NumCont_Rpg = dtoCheque.NumeroControle
                    objRecebePgtoInfo.BancoChq_Rpg = dtoCheque.Banco
                    objRecebePgtoInfo.AgenciaChq_Rpg = dtoCheque.Agencia
                    objRecebePgtoInfo.ContaChq_Rpg = dtoCheque.Conta
                    objRecebePgtoInfo.ProrrogaChq_Rpg = dtoCheque.Predatado
                    objRecebePgtoInfo.Cheque_Rpg = dtoCheque.NumCheque
                    objRecebePgtoInfo.DataCad_Rpg = dtoCheque.DataCadastro
                    objRecebePgtoInfo.Valor_Rpg = dtoCheque.Valor
                    objRecebePgtoInfo.DescTit_Rpg = dtoCheque.Titular
                    ' The same person fills both the responsible-user and the user field for
                    ' cheques.
                    objRecebePgtoInfo.UserResp_Rpg = dtoCheque.QuemRecebeu
                    objRecebePgtoInfo.User_Rpg = dtoCheque.QuemRecebeu
                    ' CByte throws for a status outside 0 to 255.
                    objRecebePgtoInfo.Status_Rpg = CByte(status)
                    objRecebePgtoInfo.Cliente_Rpg = CInt(codCliente)
                    objRecebePgtoInfo.Empresa_rpg = CShort(DTOAssistenteRecebimento.Empresa)
                    ' Deposit agency and account stay empty because cheque rows are not tied to a
                    ' deposit here.
                    objRecebePgtoInfo.AgenciaDep_Rpg = ""
                    objRecebePgtoInfo.ContaDep_Rpg = ""
                    objRecebePgto.Insert(objRecebePgtoInfo)
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Inserts one payment row of type "B" per goods item. Cheque-only text fields get "0", and
        ''' the number control comes from NumBem.
        ''' </summary>
        Public Sub GravaDadosRecebePgtoBens(ByVal numRecebimento As Double,
                                            ByVal dtoFormaPagamento As DTOFormaPagamento,
                                            ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                            ByVal status As Integer,
                                            ByVal codCliente As Integer)
            Dim objRecebePgto As RecebePgto
            Dim objRecebePgtoInfo As RecebePgtoInfo
            Try
                objRecebePgto = New RecebePgto
                For Each dtoBen As DTOBens In dtoFormaPagamento.Bens
                    objRecebePgtoInfo = New RecebePgtoInfo
                    objRecebePgtoInfo.NumReceb_Rpg = numRecebimento
                    objRecebePgtoInfo.Tipo_Rpg = "B"
                    objRecebePgtoInfo.NumCont_Rpg = dtoBen.NumBem
                    objRecebePgtoInfo.BancoChq_Rpg = "0"
                    objRecebePgtoInfo.AgenciaChq_Rpg = "0"
                    objRecebePgtoInfo.ContaChq_Rpg = "0"
                    ' With no cheque date to keep, the predated-date field receives the receipt
                    ' date from the assistant DTO.
                    objRecebePgtoInfo.ProrrogaChq_Rpg = DTOAssistenteRecebimento.DataRecebimento
                    objRecebePgtoInfo.Cheque_Rpg = "0"
                    objRecebePgtoInfo.DataCad_Rpg = dtoBen.DataRecebeu
                    objRecebePgtoInfo.Valor_Rpg = dtoBen.Valor
                    objRecebePgtoInfo.DescTit_Rpg = dtoBen.Descricao
                    ' Unlike cheques and cash, goods keep distinct responsible (QuemRespons) and
                    ' receiving (QuemRecebeu) users.
                    objRecebePgtoInfo.UserResp_Rpg = dtoBen.QuemRespons
                    objRecebePgtoInfo.User_Rpg = dtoBen.QuemRecebeu
                    objRecebePgtoInfo.Status_Rpg = CByte(status)
                    objRecebePgtoInfo.Cliente_Rpg = CInt(codCliente)
                    objRecebePgtoInfo.Empresa_rpg = CShort(DTOAssistenteRecebimento.Empresa)
                    objRecebePgtoInfo.AgenciaDep_Rpg = ""
                    objRecebePgtoInfo.ContaDep_Rpg = ""
                    objRecebePgto.Insert(objRecebePgtoInfo)
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Inserts one payment row of type "D" per cash entry, with "0" in the cheque fields and
        ''' the receipt date as the predated date.
        ''' </summary>
        Public Sub GravaDadosRecebePgtoDinheiro(ByVal numRecebimento As Double,
                                                ByVal dtoFormaPagamento As DTOFormaPagamento,
                                                ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                                ByVal status As Integer,
                                                ByVal codCliente As Integer)
            Dim objRecebePgto As RecebePgto
            Dim objRecebePgtoInfo As RecebePgtoInfo
            Try
                objRecebePgto = New RecebePgto
                For Each dtoDinheiro As DTODinheiro In dtoFormaPagamento.Dinheiro
                    objRecebePgtoInfo = New RecebePgtoInfo
                    objRecebePgtoInfo.NumReceb_Rpg = numRecebimento
                    objRecebePgtoInfo.Tipo_Rpg = "D"
                    objRecebePgtoInfo.NumCont_Rpg = dtoDinheiro.NumControle
                    objRecebePgtoInfo.BancoChq_Rpg = "0"
                    objRecebePgtoInfo.AgenciaChq_Rpg = "0"
                    objRecebePgtoInfo.ContaChq_Rpg = "0"
                    objRecebePgtoInfo.ProrrogaChq_Rpg = DTOAssistenteRecebimento.DataRecebimento
                    objRecebePgtoInfo.Cheque_Rpg = "0"
                    objRecebePgtoInfo.DataCad_Rpg = dtoDinheiro.DataRecebeu
                    objRecebePgtoInfo.Valor_Rpg = dtoDinheiro.Valor
                    ' Every cash row carries the same fixed description instead of a holder name.
                    objRecebePgtoInfo.DescTit_Rpg = "PGTO EM DINHEIRO"
                    objRecebePgtoInfo.UserResp_Rpg = dtoDinheiro.QuemRecebeu
                    objRecebePgtoInfo.User_Rpg = dtoDinheiro.QuemRecebeu
                    objRecebePgtoInfo.Status_Rpg = CByte(status)
                    objRecebePgtoInfo.Cliente_Rpg = CInt(codCliente)
                    objRecebePgtoInfo.Empresa_rpg = CShort(DTOAssistenteRecebimento.Empresa)
                    objRecebePgtoInfo.AgenciaDep_Rpg = ""
                    objRecebePgtoInfo.ContaDep_Rpg = ""
                    objRecebePgto.Insert(objRecebePgtoInfo)
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Writes electronic credit rows. When bank and account are given, the receipt is not a
        ''' boleto, and the accounting close check succeeds, it first generates a single deposit for
        ''' the sum of all credits and links each row to it. For boleto receipts with a temp table,
        ''' it also marks the matching return-file row after each insert.
        ''' </summary>
        Public Sub GravaDadosRecebePgtoCreditoEletronico(ByVal numRecebimento As Double,
                                                         ByVal dtoFormaPagamento As DTOFormaPagamento,
                                                         ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                                         ByRef conciliaAutomatico As Boolean,
                                                         ByVal status As Integer,
                                                         ByVal codCliente As Integer,
                                                         ByVal tipoFechamento As Byte,
                                                         ByVal tipoFechamentoRealizado As Byte,
                                                         ByRef deposito As Boolean)
            Dim objRecebePgto As RecebePgto
            Dim objRecebePgtoInfo As RecebePgtoInfo
            Dim numDeposito As Integer
            Dim objGerFechamFiscal As Comp.GerFechamFiscal
            Dim objcCorrente As Repositorio.CCorrente
            Dim dtConciliacao As Date
            Dim CrEletro As Double
            Dim intBanco As Integer

            Try
                objRecebePgto = New RecebePgto
                objGerFechamFiscal = New Comp.GerFechamFiscal
                objcCorrente = New Repositorio.CCorrente
                ' Starting at Date.MinValue lets the first real conciliation date win the maximum
                ' taken below.
                dtConciliacao = Date.MinValue
                CrEletro = 0

                ' With no credits the whole method does nothing, including leaving deposito and
                ' conciliaAutomatico as received.
                If dtoFormaPagamento.CredEletro.Count > 0 Then
                    deposito = False     '//coloquei isso, pois o valor no recebimento é o do sistema para quando não tem deposito
                    ' -1 marks that no deposit number was drawn. It is only written to rows when
                    ' deposito is True, which happens only after a real number is generated.
                    numDeposito = -1
                    ' All three conditions must hold to even try a deposit. Boleto receipts never
                    ' take the deposit path, whatever bank and account they carry.
                    If Not String.IsNullOrEmpty(DTOAssistenteRecebimento.Banco) And Not String.IsNullOrEmpty(DTOAssistenteRecebimento.Conta) And Not DTOAssistenteRecebimento.EhRecebimentoDeBoleto Then
                        ' CInt(Banco) is evaluated before the call and throws if Banco is not
                        ' numeric. Only a result with Sucesso True lets the deposit go ahead.
                        If objGerFechamFiscal.FechouCaixaContabil(DTOAssistenteRecebimento.DataRecebimento,
                                                          tipoFechamento,
                                                          DTOAssistenteRecebimento.Empresa,
                                                          DTOAssistenteRecebimento.DataRecebimento,
                                                          tipoFechamentoRealizado,
                                                          CInt(DTOAssistenteRecebimento.Banco),
                                                          DTOAssistenteRecebimento.Conta,
                                                          True).Sucesso Then
                            Dim objGerNumControl As Comp.GerNumControl
                            objGerNumControl = New Comp.GerNumControl

                            ' Banco already passed CInt above, so this normally succeeds. A bank
                            ' of "12" gives the control key "DEPOSITO-12", which GeraNumControl
                            ' numbers per company.
                            Integer.TryParse(DTOAssistenteRecebimento.Banco, intBanco)
                            numDeposito = objGerNumControl.GeraNumControl("DEPOSITO-" & intBanco, DTOAssistenteRecebimento.Empresa)



                            ' deposito becomes True only after a control number exists, so every
                            ' deposited row gets a real NumDep_Rpg.
                            deposito = True

                            'salvo o numero da conta corrente na variavel, neste caso só poderá depositar em apenas uma conta
                            objcCorrente.LoadByPrimaryKey(DTOAssistenteRecebimento.Conta, DTOAssistenteRecebimento.Empresa, DTOAssistenteRecebimento.Banco)
                        End If
                    End If
                    ' Sums all credits into one deposit value and keeps the latest conciliation
                    ' date. For example, 100.00 conciliated on day 3 and 50.00 on day 5 give
                    ' CrEletro 150.00 and dtConciliacao day 5.
                    If deposito Then
                        'corri a collection somando em CrEletro todos os botos conciliados quando for deposito
                        For Each dtoCreditoEletronico As DTOCreditoEletronico In dtoFormaPagamento.CredEletro
                            CrEletro += dtoCreditoEletronico.Valor
                            If dtoCreditoEletronico.DataConciliacao > dtConciliacao Then
                                dtConciliacao = dtoCreditoEletronico.DataConciliacao
                            End If
                        Next

                        ' The deposit is created before any credit row is inserted, and the rows
                        ' then reference numDeposito. conciliaAutomatico is read afterwards to
                        ' decide whether rows get the conciliation date.
                        GerarDeposito(DTOAssistenteRecebimento, numDeposito, objcCorrente, CrEletro, DTOAssistenteRecebimento.HistContabil, conciliaAutomatico, dtConciliacao, DTOAssistenteRecebimento.DataCreditoIntermediarioDigital)
                    End If

                    ' One payment row of type "E" is inserted per credit, whether or not a deposit
                    ' was made.
                    For Each dtoCreditoEletronico As DTOCreditoEletronico In dtoFormaPagamento.CredEletro
                        objRecebePgtoInfo = New RecebePgtoInfo
                        objRecebePgtoInfo.NumReceb_Rpg = numRecebimento
                        objRecebePgtoInfo.Tipo_Rpg = "E"
                        objRecebePgtoInfo.NumCont_Rpg = dtoCreditoEletronico.NumControle
                        objRecebePgtoInfo.BancoChq_Rpg = "0"
                        objRecebePgtoInfo.AgenciaChq_Rpg = "0"
                        objRecebePgtoInfo.ContaChq_Rpg = "0"
                        objRecebePgtoInfo.ProrrogaChq_Rpg = DTOAssistenteRecebimento.DataRecebimento
                        objRecebePgtoInfo.Cheque_Rpg = "0"
                        objRecebePgtoInfo.DataCad_Rpg = dtoCreditoEletronico.DataRecebimento
                        objRecebePgtoInfo.Valor_Rpg = dtoCreditoEletronico.Valor
                        ' The prefix is chosen in order. Boleto, digital intermediary or Pix gives
                        ' "{RE}"; otherwise associative financing gives "{AE}"; anything else
                        ' gives "{AR}". A receipt flagged as both boleto and associative financing
                        ' therefore gets "{RE}".
                        If DTOAssistenteRecebimento.EhRecebimentoDeBoleto Or DTOAssistenteRecebimento.EhRecebimentoIntermediarioDigital Or DTOAssistenteRecebimento.LocalRecebimento = EnumeradoresVenda.LocalRecebimento.Pix Then
                            objRecebePgtoInfo.DescTit_Rpg = "{RE}PGTO CRED. ELETRONICO"
                        ElseIf DTOAssistenteRecebimento.EhRecebimentoDeFinanciamentoAssociativo Then
                            objRecebePgtoInfo.DescTit_Rpg = "{AE}PGTO CRED. ELETRONICO"
                        Else
                            objRecebePgtoInfo.DescTit_Rpg = "{AR}PGTO CRED ELETRONICO"
                        End If
                        objRecebePgtoInfo.UserResp_Rpg = dtoCreditoEletronico.QuemRecebeu
                        objRecebePgtoInfo.User_Rpg = dtoCreditoEletronico.QuemRecebeu
                        ' Status is 1 for deposited credits and 0 otherwise, independent of the
                        ' status argument.
                        objRecebePgtoInfo.Status_Rpg = CByte(IIf(deposito, 1, 0))
                        objRecebePgtoInfo.Cliente_Rpg = CInt(codCliente)
                        If deposito Then
                            objRecebePgtoInfo.BancoDep_Rpg = CShort(DTOAssistenteRecebimento.Banco)
                            ' Concatenating with "" turns a null or DBNull agency into an empty
                            ' string. In that case AgenciaDep_Rpg is left as the info object's
                            ' default.
                            If Not String.IsNullOrEmpty(objcCorrente.DefaultView.Fields("Agencia_banco").Value & "") Then
                                objRecebePgtoInfo.AgenciaDep_Rpg = CStr(objcCorrente.DefaultView.Fields("Agencia_banco").Value)
                            End If
                            objRecebePgtoInfo.ContaDep_Rpg = DTOAssistenteRecebimento.Conta
                            objRecebePgtoInfo.NumDep_Rpg = numDeposito
                            ' The conciliation date written is the latest one from the summing
                            ' loop, so every row of the deposit shares it.
                            If conciliaAutomatico Then
                                objRecebePgtoInfo.DataConciliacao_Rpg = dtConciliacao
                            End If
                            ' A credit with its own deposit date keeps it. Without one, the
                            ' receipt date becomes the deposit date.
                            If dtoCreditoEletronico.DataDeposito > Date.MinValue Then
                                objRecebePgtoInfo.DataDep_Rpg = dtoCreditoEletronico.DataDeposito
                            Else
                                objRecebePgtoInfo.DataDep_Rpg = DTOAssistenteRecebimento.DataRecebimento
                            End If
                        End If
                        objRecebePgtoInfo.Empresa_rpg = CShort(DTOAssistenteRecebimento.Empresa)
                        objRecebePgto.Insert(objRecebePgtoInfo)

                        ' The return-file update runs only for boleto receipts that name a
                        ' temporary table. It runs once per credit, right after that credit's
                        ' insert, using the row just written.
                        If DTOAssistenteRecebimento.EhRecebimentoDeBoleto AndAlso Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.NomeTabelaTemporariaDosArquivosDeRetorno) Then
                            ' The SQL is run as plain command text with no parameters, using the
                            ' receipt, type and control number of the row just inserted.
                            objRecebePgto.ExecuteSql(RetornarSqlUpdateRetornoCobrancaRecebePgto(DTOAssistenteRecebimento, objRecebePgtoInfo), Nothing, CommandTypeEnum.adCmdText, 0)
                        End If
                    Next
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds an UPDATE that links the liquidation row of the boleto return-file temp table to
        ''' this payment row. It returns an empty string when no table name is set. Only the first
        ''' entry of Parcelas is used to match, so an empty Parcelas list throws.
        ''' </summary>
        Private Function RetornarSqlUpdateRetornoCobrancaRecebePgto(
                dadosRecebimentoDeBoleto As DTOAssistenteRecebimento,
                recebePgtoInfo As RecebePgtoInfo
            ) As String

            Dim objStringBuilder As New StringBuilder()

            If Not String.IsNullOrWhiteSpace(dadosRecebimentoDeBoleto.NomeTabelaTemporariaDosArquivosDeRetorno) Then
                objStringBuilder.AppendFormat(" UPDATE {0} ", dadosRecebimentoDeBoleto.NomeTabelaTemporariaDosArquivosDeRetorno)
                objStringBuilder.AppendFormat(" SET    NumRecebRpg_rec =  {0}  ", recebePgtoInfo.NumReceb_Rpg)
                objStringBuilder.AppendFormat("      , TipoRpg_rec     = '{0}' ", recebePgtoInfo.Tipo_Rpg)
                objStringBuilder.AppendFormat("      , NumContRpg_rec  =  {0}  ", recebePgtoInfo.NumCont_Rpg)
                objStringBuilder.AppendFormat(" WHERE  Empresa_rec    =  {0}  ", dadosRecebimentoDeBoleto.Empresa)
                ' Text columns have single quotes doubled before being placed in the quotes.
                ' Numeric values are formatted straight into the statement.
                objStringBuilder.AppendFormat("    AND Obra_Rec       = '{0}' ", Replace(CStr(dadosRecebimentoDeBoleto.Parcelas(0).Obra), "'", "''"))
                objStringBuilder.AppendFormat("    AND NumVend_rec    =  {0}  ", dadosRecebimentoDeBoleto.Parcelas(0).NumVenda)
                objStringBuilder.AppendFormat("    AND NumParc_rec    =  {0}  ", dadosRecebimentoDeBoleto.Parcelas(0).NumParc)
                objStringBuilder.AppendFormat("    AND NumParcGer_rec =  {0}  ", dadosRecebimentoDeBoleto.Parcelas(0).NumParcGer)
                objStringBuilder.AppendFormat("    AND Tipo_Rec       = '{0}' ", Replace(CStr(dadosRecebimentoDeBoleto.Parcelas(0).TipoParc), "'", "''"))
                ' Only return rows not yet linked are matched. Once the first credit links a row
                ' with a non-zero receipt number, later credits in the same loop match nothing.
                objStringBuilder.Append("    AND (NumRecebRpg_rec IS NULL OR NumRecebRpg_rec =  0 ) ")
                objStringBuilder.Append("    AND (NumContRpg_rec  IS NULL OR NumContRpg_rec  =  0 ) ")
                ' Only return rows whose new occurrence code is LIQUIDACAO can be linked.
                objStringBuilder.Append("    AND (NovoCodigoOcorrencia_rec  = 'LIQUIDACAO') ")
                objStringBuilder.Append("    AND (TipoRpg_rec     IS NULL OR TipoRpg_rec     = '') ")
                ' Origin 0 limits the update to return rows of receipt boletos, keeping them apart
                ' from the proposal variant below.
                objStringBuilder.Append("    AND (OrigemBoleto_rec = 0) ")

            End If

            Return objStringBuilder.ToString()

        End Function

        ''' <summary>
        ''' Same UPDATE as the receipt version, but the link values come from a proposal payment and
        ''' only return rows with origin 1 are matched.
        ''' </summary>
        Private Function RetornarSqlUpdateRetornoCobrancaPropostaRecebePgto(
                dadosRecebimentoDeBoleto As DTOAssistenteRecebimento,
                propostaRecebePgtoInfo As PropostaRecebePgtoInfo
            ) As String

            Dim objStringBuilder As New StringBuilder()

            If Not String.IsNullOrWhiteSpace(dadosRecebimentoDeBoleto.NomeTabelaTemporariaDosArquivosDeRetorno) Then
                objStringBuilder.AppendFormat(" UPDATE {0} ", dadosRecebimentoDeBoleto.NomeTabelaTemporariaDosArquivosDeRetorno)
                ' NumRecebRpg_rec, TipoRpg_rec and NumContRpg_rec are filled from the proposal's
                ' receipt number, type and control number.
                objStringBuilder.AppendFormat(" SET    NumRecebRpg_rec =  {0}  ", propostaRecebePgtoInfo.NumReceb_prpg)
                objStringBuilder.AppendFormat("      , TipoRpg_rec     = '{0}' ", propostaRecebePgtoInfo.Tipo_prpg)
                objStringBuilder.AppendFormat("      , NumContRpg_rec  =  {0}  ", propostaRecebePgtoInfo.NumCont_prpg)
                objStringBuilder.AppendFormat(" WHERE  Empresa_rec    =  {0}  ", dadosRecebimentoDeBoleto.Empresa)
                objStringBuilder.AppendFormat("    AND Obra_Rec       = '{0}' ", Replace(CStr(dadosRecebimentoDeBoleto.Parcelas(0).Obra), "'", "''"))
                objStringBuilder.AppendFormat("    AND NumVend_rec    =  {0}  ", dadosRecebimentoDeBoleto.Parcelas(0).NumVenda)
                objStringBuilder.AppendFormat("    AND NumParc_rec    =  {0}  ", dadosRecebimentoDeBoleto.Parcelas(0).NumParc)
                objStringBuilder.AppendFormat("    AND NumParcGer_rec =  {0}  ", dadosRecebimentoDeBoleto.Parcelas(0).NumParcGer)
                objStringBuilder.AppendFormat("    AND Tipo_Rec       = '{0}' ", Replace(CStr(dadosRecebimentoDeBoleto.Parcelas(0).TipoParc), "'", "''"))
                objStringBuilder.Append("    AND (NumRecebRpg_rec IS NULL OR NumRecebRpg_rec =  0 ) ")
                objStringBuilder.Append("    AND (NumContRpg_rec  IS NULL OR NumContRpg_rec  =  0 ) ")
                objStringBuilder.Append("    AND (NovoCodigoOcorrencia_rec  = 'LIQUIDACAO') ")
                objStringBuilder.Append("    AND (TipoRpg_rec     IS NULL OR TipoRpg_rec     = '') ")
                ' Origin 1 marks proposal boletos, the counterpart of origin 0 in the receipt
                ' version.
                objStringBuilder.Append("    AND (OrigemBoleto_rec = 1) ")

            End If

            Return objStringBuilder.ToString()

        End Function

        ''' <summary>
        ''' Inserts one payment row of type "T" per card whose terminal is found, then a card detail
        ''' row for it. The same RecebePgtoInfo instance is refilled for each card before its
        ''' insert.
        ''' </summary>
        Public Sub GravaDadosRecebePgtoCartao(ByVal numRecebimento As Double,
                                              ByVal dtoFormaPagamento As DTOFormaPagamento,
                                              ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento,
                                              ByVal status As Integer,
                                              ByVal codCliente As Integer)
            Dim objRecebePgto As New RecebePgto
            Dim objRecebePgtoInfo As New RecebePgtoInfo
            Dim objGerMeioPgto As New GerMeioPagamento
            Dim rdoTerm As New Recordset

            Try
                For Each dtoCartao As DTOCartao In dtoFormaPagamento.Cartao
                    ' The terminal's current-account data is looked up by the card's terminal
                    ' number. The second argument is passed as 0.
                    rdoTerm = objGerMeioPgto.BuscaTerminalContaCorrente(dtoCartao.NumTerminal, 0)
                    ' A card whose terminal lookup returns no rows gets neither a payment row nor
                    ' a card detail row, and no error is raised.
                    If Not rdoTerm.EOF Then
                        objRecebePgtoInfo.NumReceb_Rpg = numRecebimento
                        objRecebePgtoInfo.Tipo_Rpg = "T"
                        objRecebePgtoInfo.NumCont_Rpg = dtoCartao.NumControle
                        ' Bank, agency and account come from the terminal's current account, not
                        ' from the card DTO.
                        objRecebePgtoInfo.BancoChq_Rpg = rdoTerm.Fields("Banco_est").Value
                        objRecebePgtoInfo.AgenciaChq_Rpg = rdoTerm.Fields("Agencia_banco").Value
                        objRecebePgtoInfo.ContaChq_Rpg = rdoTerm.Fields("Conta_est").Value
                        objRecebePgtoInfo.ProrrogaChq_Rpg = DTOAssistenteRecebimento.DataRecebimento
                        objRecebePgtoInfo.Cheque_Rpg = "0"
                        objRecebePgtoInfo.DataCad_Rpg = dtoCartao.DataRecebimento
                        objRecebePgtoInfo.Valor_Rpg = dtoCartao.Valor
                        ' The card receipt text is stored as the description.
                        objRecebePgtoInfo.DescTit_Rpg = dtoCartao.Comprovante
                        objRecebePgtoInfo.UserResp_Rpg = dtoCartao.QuemRecebeu
                        objRecebePgtoInfo.User_Rpg = dtoCartao.QuemRecebeu
                        objRecebePgtoInfo.Status_Rpg = CByte(status)
                        objRecebePgtoInfo.Cliente_Rpg = CInt(codCliente)
                        objRecebePgtoInfo.Empresa_rpg = CShort(DTOAssistenteRecebimento.Empresa)
                        objRecebePgtoInfo.AgenciaDep_Rpg = ""
                        objRecebePgtoInfo.ContaDep_Rpg = ""
                        objRecebePgto.Insert(objRecebePgtoInfo)

                        ' The detail row copies its key fields from the info just inserted, so it
                        ' shares receipt number, type, control number and company with the payment
                        ' row.
                        GravaDadosRecebePgtoCartaoCred(objRecebePgtoInfo, dtoCartao)
                    End If
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Inserts the card detail row for a receipt payment row, copying the row's key and account
        ''' and adding terminal, NSU, reference, authorization and modality from the card.
        ''' </summary>
        Public Sub GravaDadosRecebePgtoCartaoCred(ByVal RecebPgto As RecebePgtoInfo,
                                                  ByVal dtoCartao As DTOCartao)
            Dim objRecebePgtoCartao As New RecebePgtoCartao
            Dim objRecebePgtoCartaoInfo As New RecebePgtoCartaoInfo
            Try
                objRecebePgtoCartaoInfo.NumReceb_rpc = RecebPgto.NumReceb_Rpg
                objRecebePgtoCartaoInfo.Tipo_rpc = RecebPgto.Tipo_Rpg
                objRecebePgtoCartaoInfo.NumCont_rpc = RecebPgto.NumCont_Rpg
                objRecebePgtoCartaoInfo.Empresa_rpc = RecebPgto.Empresa_rpg
                ' Account and bank are read from the cheque account and bank fields, which the
                ' card writer fills from the terminal's current account.
                objRecebePgtoCartaoInfo.Conta_rpc = RecebPgto.ContaChq_Rpg
                objRecebePgtoCartaoInfo.Banco_rpc = RecebPgto.BancoChq_Rpg
                objRecebePgtoCartaoInfo.NumTerminal_rpc = dtoCartao.NumTerminal
                objRecebePgtoCartaoInfo.NSU_rpc = dtoCartao.NSU
                objRecebePgtoCartaoInfo.NumReferencia_rpc = dtoCartao.NumReferencia
                objRecebePgtoCartaoInfo.CodAutorizacao_rpc = dtoCartao.CodAutorizacao
                objRecebePgtoCartaoInfo.Modalidade_rpc = CShort(dtoCartao.Modalidade)
                ' Same installment rule as the proposal version: modality above 1 keeps
                ' TotalParcelas, otherwise 1 is stored.
                If dtoCartao.Modalidade > 1 Then
                    objRecebePgtoCartaoInfo.TotalParcelas_rpc = CShort(dtoCartao.TotalParcelas)
                Else
                    objRecebePgtoCartaoInfo.TotalParcelas_rpc = 1
                End If
                ' Inserted after the payment row, so a failure here leaves that payment row
                ' already sent without its detail.
                objRecebePgtoCartao.Insert(objRecebePgtoCartaoInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#End Region

    End Class




End Namespace
