' Checks whether an addition or a discount may be written against one installment of a payment
' process, using helpers for report links, confirmation state and authority-limit totals.
' ValidarAcrescimoDesconto runs a fixed chain of gates and returns at the first failure, with a
' ResultadoExecucao holding Sucesso = False and a message. It calls RealizarValidacoesRelAdmObra
' for report links and ControlaAlcadaAcrescimoDesconto to check stored totals plus the new value
' against the user's authority limit. Installments are keyed by company, work code, process number
' and installment number throughout, and each method rethrows exceptions unchanged.
Imports System
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerProcessoPagamento

#Region "Métodos Públicos"
    ''' <summary>
    ''' Gate run before saving an addition (acresDesconto = 0) or a discount (acresDesconto = 1).
    ''' inserirAcres tells a new record from an edit of numeroAcrescimo. Each failing check returns
    ''' at once, so the order below decides which message the caller sees. Success needs every gate
    ''' to pass, and the installment must still exist at the end.
    ''' </summary>
    Public Function ValidarAcrescimoDesconto(codigoEmpresa As Integer,
                                             codigoObra As String,
                                             numeroProcesso As Integer,
                                             numeroParcela As Integer,
                                             usuarioLogado As String,
                                             histContabilObrig As Boolean,
                                             historicoContabil As String,
                                             numeroAcrescimo As Integer,
                                             inserirAcres As Boolean,
                                             codigoCap As String,
                                             acresDesconto As Byte,
                                             tipoAcresDesconto As Byte,
                                             valorAcresDesc As Double,
                                             dataPagamento As Date,
                                             valorParcelaProc As Double,
                                             provisionamentoProc As Byte,
                                             codigoCapAnterior As String) As ResultadoExecucao

        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim RepParcProc1 As New Repositorio.Parc_Proc
            Dim validadePermissao As New Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes

            Dim tipoAcR_D As String = ""
            Dim builderAcrescDesc As New StringBuilder

            Dim Sqlacrdesc As New DAL.SqlClientEntity
            Dim RsSQL3 As Recordset
            Dim GerDesembolso As New GerDesembolso
            Dim totalAcresProc As Double = 0
            Dim totalDescProc As Double = 0
            Dim GerCaixa As New GerFechamFiscal
            Dim banco As String = ""
            Dim faixa As String = ""
            Dim valorAcrescDesc As Double = 0
            Dim GerFinanceiro As New GerFinanceiro
            Dim GerObrasConsul As New GerObras()
            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim GerAlcada2 As New GerAlcada()
            Dim UsuInfoObra As ResultadoExecucao
            ' Authority type used both by ValidaAlcada and by the Alcada lookup that reports the
            ' user's limit in the failure message.
            Const tipoAlcadaProc As Integer = 19

            Dim parcela As Object
            Dim validacao As String
            Dim RepParcProc As Repositorio.Parc_Proc
            Dim existeVinculoProcVend As Boolean = False

            'Busca a parcela
            RepParcProc = New Repositorio.Parc_Proc()
            ' Loaded first so that Conf_Proc can be tested for the approval state. The same key is
            ' reloaded near the end to detect deletion.
            RepParcProc.LoadByPrimaryKey(codigoEmpresa, numeroParcela, numeroProcesso, codigoObra)

            ' Processes tied to a financial transaction reject every addition and discount, before
            ' any approval or permission check runs.
            If VerificaVincProcVend(codigoEmpresa, codigoObra, numeroProcesso) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Em processos de transação financeira, não é possível inserir desconto ou acréscimo.")
                Return resultadoExecucao
            End If

            'Validando situação do processo
            If GerFinanceiro.ValidaDVQ(RepParcProc.Conf_Proc, "V") Then

                Dim roPagas As New Repositorio.ContasPagas
                roPagas = ConsultarContasPagas(
                            codigoEmpresa,
                            codigoObra,
                            numeroProcesso,
                            GerProcessoPagamento.StatusContasPagas.Ambos,
                            numeroParcela)

                ' Any ContasPagas row for this installment blocks the change, because
                ' StatusContasPagas.Ambos matches either status.
                If roPagas.RowCount > 0 Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Não será possível inserir desconto/acréscimo enquanto este processo estiver com aprovação V!")
                    Return resultadoExecucao
                End If

                ' If TemAlgumaAprovacao finds no approval, the user needs the
                ' "AjusteProcessoPagamentoAprovadoEmissao" authority and a value inside its limit.
                ' The block after this one runs the same two checks no matter what, so a user who
                ' reaches it passes them twice.
                If TemAlgumaAprovacao(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, usuarioLogado) = False Then
                    If GerAlcada2.UsuarioTemAlcadaEmpresa(codigoEmpresa, usuarioLogado, GerAlcada.EnumTipoAlcada.AjusteProcessoPagamentoAprovadoEmissao) Then
                        If GerAlcada2.ValidaAlcada(codigoEmpresa, codigoObra, usuarioLogado, tipoAlcadaProc, valorAcresDesc, 0, GerAlcada.EnumTipoValorAlcada.NaoDefinido, 0, False) = False Then
                            ' Validação caso o valor inserido esteja acima do que a alcada permite
                            resultadoExecucao.Sucesso = False
                            Dim busca As Repositorio.Alcada = New Repositorio.Alcada
                            Dim strCommand As String
                            ' Reads the user's limit for type 19. The obra-specific row has
                            ' priority 0 and sorts ahead of the company-wide row (obra_alc NULL,
                            ' priority 1). ISNULL turns a missing value into 0 for the message.
                            strCommand = $"Select * FROM(
                                    SELECT ISNULL(Valor_alc, 0) Valor_alc, TipoValor_alc, 0 AS prioridade FROM Alcada AS a
                                    WHERE Empresa_alc = {codigoEmpresa}
                                    And a.tipo_alc = {Integer.Parse(tipoAlcadaProc)}
                                    And a.login_alc =  '{Replace(usuarioLogado, "'", "''")}'
                                    And a.obra_alc = '{Replace(codigoObra, "'", "''")}'
                                    UNION
                                        Select ISNULL(Valor_alc, 0) Valor_alc, TipoValor_alc, 1 As prioridade FROM Alcada As a
                                    WHERE Empresa_alc = {codigoEmpresa}
                                    And a.tipo_alc = {Integer.Parse(tipoAlcadaProc)}
                                    And a.login_alc = '{Replace(usuarioLogado, "'", "''")}'
                                    And a.obra_alc Is NULL ) AS ALCADA
                                    ORDER BY prioridade"
                            busca.LoadFromSqlRepository(strCommand, Nothing)
                            resultadoExecucao.AddMensagem("Valor máximo permitido no controle da alçada: " & busca.Valor_alc & ". Tipo da Alçada: Ajuste de processos aprovados para emissão. Valor do acréscimo/desconto: " & valorAcresDesc & ". Valor permitido no controle de alçada é inferior ao valor do acréscimo/desconto.")
                            Return resultadoExecucao
                        End If
                    Else
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.AddMensagem("Não será possível inserir desconto/acréscimo enquanto este processo estiver com aprovação V!")
                        Return resultadoExecucao
                    End If
                End If

                ' Validação para ver se está aprovado e se o controle de alçada permite avalizar
                If GerAlcada2.UsuarioTemAlcadaEmpresa(codigoEmpresa, usuarioLogado, GerAlcada.EnumTipoAlcada.AjusteProcessoPagamentoAprovadoEmissao) Then
                    If GerAlcada2.ValidaAlcada(codigoEmpresa, codigoObra, usuarioLogado, tipoAlcadaProc, valorAcresDesc, 0, GerAlcada.EnumTipoValorAlcada.NaoDefinido, 0, False) = False Then
                        ' Validação caso o valor inserido esteja acima do que a alcada permite
                        resultadoExecucao.Sucesso = False
                        Dim busca As Repositorio.Alcada = New Repositorio.Alcada
                        Dim strCommand As String
                        strCommand = $"Select * FROM(
                                    SELECT ISNULL(Valor_alc, 0) Valor_alc, TipoValor_alc, 0 AS prioridade FROM Alcada AS a
                                    WHERE Empresa_alc = {codigoEmpresa}
                                    And a.tipo_alc = {Integer.Parse(tipoAlcadaProc)}
                                    And a.login_alc =  '{Replace(usuarioLogado, "'", "''")}'
                                    And a.obra_alc = '{Replace(codigoObra, "'", "''")}'
                                    UNION
                                        Select ISNULL(Valor_alc, 0) Valor_alc, TipoValor_alc, 1 As prioridade FROM Alcada As a
                                    WHERE Empresa_alc = {codigoEmpresa}
                                    And a.tipo_alc = {Integer.Parse(tipoAlcadaProc)}
                                    And a.login_alc = '{Replace(usuarioLogado, "'", "''")}'
                                    And a.obra_alc Is NULL ) AS ALCADA
                                    ORDER BY prioridade"
                        busca.LoadFromSqlRepository(strCommand, Nothing)
                        resultadoExecucao.AddMensagem("Valor máximo permitido no controle da alçada: " & busca.Valor_alc & ". Tipo da Alçada: Ajuste de processos aprovados para emissão. Valor do acréscimo/desconto: " & valorAcresDesc & ". Valor permitido no controle de alçada é inferior ao valor do acréscimo/desconto.")
                        Return resultadoExecucao
                    End If
                Else
                    ' Impedimento por parte da alçada, caso o usuário não tenha
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Não será possível inserir desconto/acréscimo enquanto este processo estiver com aprovação V!")
                    Return resultadoExecucao
                End If
                ' Set only after the approved-state checks pass. Later it lets the installment
                ' skip the tribute payment-form rejection.
                existeVinculoProcVend = True

            End If

            ' Empty report arguments make RealizarValidacoesRelAdmObra look up any linked report
            ' itself.
            resultadoExecucao = RealizarValidacoesRelAdmObra(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, "", "")
            If resultadoExecucao.Sucesso = False Then Return resultadoExecucao

            ' On failure, the access result itself is returned with a message naming the user,
            ' company and obra.
            UsuInfoObra = GerObrasConsul.VerificarUsuarioAcessoNaObra(usuarioLogado, codigoEmpresa, codigoObra)
            If Not UsuInfoObra.Sucesso Then
                UsuInfoObra.Sucesso = False
                UsuInfoObra.AddMensagem("O usuário " & usuarioLogado & " não tem acesso à Empresa " & codigoEmpresa & " e Obra " & codigoObra)
                Return UsuInfoObra
            End If

            ' Needs inclusion permission on "FIRELPROC" for this company and obra, whether the
            ' record is being inserted or edited.
            validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, codigoEmpresa, codigoObra, "FIRELPROC", EnumPermissaoUAU.Inclusao)
            If validadePermissao.TemPermissao = False Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(validadePermissao.MensValidacao)
                Return resultadoExecucao
            End If

            ' The message picks "descontos" when acresDesconto is 1 and "acréscimos" for any other
            ' value.
            If histContabilObrig = True AndAlso String.IsNullOrEmpty(historicoContabil) Then
                Select Case acresDesconto = 1
                    Case False
                        tipoAcR_D = "acréscimos"
                    Case True
                        tipoAcR_D = "descontos"
                End Select

                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("O histórico do lançamento contábil de " & tipoAcR_D & " deve ser preenchido.")
                Return resultadoExecucao
            End If

            ' Base query that sums the stored AcrescDesc_Proc values of this installment by
            ' Tipo_Acd. Each branch below adds its own filter and GROUP BY before the query runs.
            builderAcrescDesc.Append(String.Format(" SELECT Sum(Valor_Acd) AS SomaDeValor_Acd, Tipo_Acd 
                                  FROM AcrescDesc_Proc
                                  WHERE Empresa_ACD = {0}
                                    AND Obra_Acd = '{1}'
                                    AND NumProc_Acd = {2}
                                    AND NumParc_Acd = {3}", codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProcesso, numeroParcela))

            ' Discounts take this branch unless tipoAcresDesconto is 2. A discount with
            ' tipoAcresDesconto 2 and every addition go to the Else branch, which also runs the
            ' disbursement check.
            If (acresDesconto = 1 And (tipoAcresDesconto <> 2)) Then

                ' tipoValidacao is False here, so a discount under edit is not left out of the
                ' stored-discount total.
                resultadoExecucao = ControlaAlcadaAcrescimoDesconto(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, valorAcresDesc, False, 1, numeroAcrescimo, usuarioLogado)

                If resultadoExecucao.Sucesso = False Then
                    Return resultadoExecucao
                End If
                ' When editing, the record being changed is left out so its old value is not
                ' counted with the new one.
                If Not inserirAcres Then
                    builderAcrescDesc.Append(String.Format(" AND Numero_acd <> {0}", numeroAcrescimo))
                End If
                ' Grouping by the key columns still gives at most one row per Tipo_Acd, because
                ' the WHERE clause already fixes company, obra, process and installment.
                builderAcrescDesc.Append(" GROUP BY Empresa_Acd , Obra_Acd, 
                                       NumProc_Acd,
                                       NumParc_Acd, Tipo_Acd")
            Else
                ' For additions, Not inserirAcres makes the helper leave out the edited record
                ' from the stored-addition total.
                resultadoExecucao = ControlaAlcadaAcrescimoDesconto(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, valorAcresDesc, Not inserirAcres, 0, numeroAcrescimo, usuarioLogado)

                If resultadoExecucao.Sucesso = False Then
                    Return resultadoExecucao
                End If

                ' The payment date is cut to month and year before the obra disbursement check
                ' runs with the adjustment value.
                resultadoExecucao = GerDesembolso.VerificarDesembolsoObra(codigoEmpresa, codigoObra, CDate(Format(dataPagamento, "MM/yyyy")), valorAcresDesc, 0)

                If resultadoExecucao.Sucesso = False Then
                    Return resultadoExecucao
                End If

                ' This branch always leaves out numeroAcrescimo, for inserts as well as edits.
                builderAcrescDesc.Append(String.Format(" AND Numero_acd <> {0}
                                      GROUP BY Tipo_Acd ", numeroAcrescimo))
            End If

            ' Net value is computed for any edit and for any discount. For an inserted addition it
            ' stays 0, and neither comparison below then applies.
            If inserirAcres = False Or acresDesconto = 1 Then
                RsSQL3 = Sqlacrdesc.LoadSqlRecordset(builderAcrescDesc.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)
                ' Tipo_Acd 0 rows feed the addition total. Any other type feeds the discount
                ' total.
                Do While RsSQL3.EOF = False
                    If RsSQL3.Fields("Tipo_Acd").Value = 0 Then
                        totalAcresProc = RsSQL3.Fields("SomaDeValor_Acd").Value
                    Else
                        totalDescProc = RsSQL3.Fields("SomaDeValor_Acd").Value
                    End If
                    RsSQL3.MoveNext()
                Loop
                valorAcrescDesc = valorParcelaProc
                ' Net = parcel value + additions − discounts. For example, 1000 + 100 − 50 gives
                ' 1050, passed through ArredN with 2.
                valorAcrescDesc = MetodosGerais.ArredN(valorAcrescDesc + totalAcresProc - totalDescProc, 2)
            End If

            ' The formatted net is compared as a number. With a net of 300, a discount of 300 or
            ' more is rejected, so a discount can never bring the installment to zero.
            If acresDesconto = 1 And Format(valorAcrescDesc, "") <= valorAcresDesc Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("O Valor do desconto não pode ser maior que o Total Liquido da parcela!")
                Return resultadoExecucao
            End If

            ' Applies when editing an addition. The net already leaves out the edited record, so a
            ' net of 500 with a new value of −500 gives 0 and is rejected.
            If inserirAcres = False And acresDesconto = 0 And Format(valorAcrescDesc, "") + valorAcresDesc <= 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("O Valor do acréscimo não pode zerar ou deixar negativo o Total Liquido da parcela!")
                Return resultadoExecucao
            End If

            ' With no CAP, the checks ask whether the installment touches closed fiscal or cash
            ' periods.
            If String.IsNullOrEmpty(codigoCap) Then

                ' Here Sucesso = True from PossuiDataDocFiscalFechada means a closed
                ' fiscal-document date was found. That is the blocking case, so the flag is
                ' flipped and the helper's message is appended.
                resultadoExecucao = PossuiDataDocFiscalFechada(codigoEmpresa, numeroProcesso, numeroParcela, codigoObra, False)
                If resultadoExecucao.Sucesso Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Não pode inserir desconto/acréscimo em um processo provisionado, 
que esteja vinculado a um doc. fiscal com data fechada contabilmente e que não possua CAP.

" & resultadoExecucao.Mensagem)

                    Return resultadoExecucao
                End If

                ' Provisioned installments (provisionamentoProc = 1) also need the cash period of
                ' their bank and account to be open on the payment date.
                If provisionamentoProc = 1 Then
                    RepParcProc1.LoadByPrimaryKey(codigoEmpresa, numeroParcela, numeroProcesso, codigoObra)
                    ' Bank and account come from the stored installment, not from the caller, so
                    ' the check matches what is saved.
                    banco = CInt(RepParcProc1.BanContParc_proc)
                    faixa = RepParcProc1.Conta_Proc
                    resultadoExecucao = GerCaixa.FechouCaixaContabil(dataPagamento, 5, codigoEmpresa, dataPagamento, 0, banco, faixa, True)
                    If Not resultadoExecucao.Sucesso Then
                        resultadoExecucao.AddMensagem("Não pode inserir desconto/acréscimo em um processo provisionado, 
com caixa fechado e que não possua CAP.

" & resultadoExecucao.Mensagem)

                        Return resultadoExecucao
                    End If
                End If

            Else
                ' Adding a CAP to an existing record that had none is blocked when the fiscal
                ' document date is closed.
                If inserirAcres = False And String.IsNullOrEmpty(codigoCapAnterior) Then
                    resultadoExecucao = PossuiDataDocFiscalFechada(codigoEmpresa, numeroProcesso, numeroParcela, codigoObra, False)
                    If resultadoExecucao.Sucesso Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.AddMensagem("Não pode inserir CAP em desconto/acréscimo nesse processo provisionado, 
pois está vinculado a um doc. fiscal com data fechada contabilmente.

" & resultadoExecucao.Mensagem)
                        Return resultadoExecucao
                    End If
                End If
                If provisionamentoProc = 1 Then
                    RepParcProc1.LoadByPrimaryKey(codigoEmpresa, numeroParcela, numeroProcesso, codigoObra)
                    banco = CInt(RepParcProc1.BanContParc_proc)
                    faixa = RepParcProc1.Conta_Proc

                    resultadoExecucao = GerCaixa.FechouCaixaContabil(dataPagamento, 5, codigoEmpresa, dataPagamento, 0, banco, faixa, True)
                    If Not resultadoExecucao.Sucesso Then
                        resultadoExecucao.AddMensagem("Não pode inserir CAP em desconto/acréscimo nesse processo provisionado, 
pois está com caixa fechado.

" & resultadoExecucao.Mensagem)

                        Return resultadoExecucao
                    End If

                End If

                ' An empty return from ValidaERetornaCodCAP rejects the CAP as missing or not of
                ' type 1.
                If String.IsNullOrEmpty(GerFinanceiro.ValidaERetornaCodCAP(codigoCap)) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("O CAP " & codigoCap & " não existe no seu banco de dados ou não é do tipo 1 - Acresc/Desc.")
                    Return resultadoExecucao
                End If

            End If

            'Busca se tem algum documento vinculado e se é um processo normal
            Dim busca1 = GerProcessoPagamento.ValidaTipoProcessoParaAcrescDesc(codigoEmpresa, codigoObra, numeroProcesso)
            If Not String.IsNullOrEmpty(busca1) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(busca1)
                Return resultadoExecucao
            End If
            ' Late-bound Object. The next line reads BanContParc_proc and TipopagParc_proc from it
            ' by name.
            parcela = GerProcessoPagamento.ConsultaParcelaProcessoPagamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela)

            validacao = GerFinanceiro.VerificaFormaPgto(parcela.BanContParc_proc.ToString(), parcela.TipopagParc_proc, "1")

            ' VerificaFormaPgto returns the text "True" for a tribute payment form. That rejects
            ' the change unless the approved-state path set existeVinculoProcVend.
            If validacao = "True" And existeVinculoProcVend = False Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("Não será possível incluir ou alterar o processo, pois o mesmo é do tipo tributo!")
                Return resultadoExecucao
            End If

            If acresDesconto = 1 Then
                Dim mensagem As String = String.Empty

                ' Only discounts are checked against advances in measurement, and any non-empty
                ' message blocks them.
                mensagem = VerificarAdiantamentoEmMedicao(codigoEmpresa, codigoObra, numeroProcesso, valorAcresDesc, False, True, 0)

                If Not String.IsNullOrEmpty(mensagem) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem(mensagem)
                    Return resultadoExecucao
                End If

            End If

            'Verificando se o processo ainda existe. Pode ter ocorrido exclusão de parcela por reparcelamento
            RepParcProc = New Repositorio.Parc_Proc()
            ' Reloaded right before success because another user's reparcelling may have deleted
            ' the installment while the checks ran.
            RepParcProc.LoadByPrimaryKey(codigoEmpresa, numeroParcela, numeroProcesso, codigoObra)
            If RepParcProc.RowCount = 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("O " & IIf(acresDesconto = 0, "acréscimo", "desconto") & " não poderá ser gravado, " &
                                              "pois a parcela foi excluída por outro usuário ao efetuar um reparcelamento do processo.")
                Return resultadoExecucao
            End If

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tells whether the installment is confirmed, from Parc_Proc plus ContasPagas, and returns
    ''' True when the combined query returns any row. tipoConfirmacao 1 treats valorConfirmar as a
    ''' substring of the confirmation codes. Type 2 treats it as a raw list of status numbers. Any
    ''' other value leaves the command empty.
    ''' </summary>
    Private Function ProcessoEstaConfirmado(tipoConfirmacao As Integer,
                                            codigoEmpresa As Integer,
                                            codigoObra As String,
                                            numeroProcesso As Integer,
                                            numeroParcela As Integer,
                                            valorConfirmar As String) As Boolean

        Try
            Dim builderConfirmado As New StringBuilder
            Dim builderPagas As New StringBuilder
            Dim builderEmissao As New StringBuilder
            Dim repParcProc As Repositorio.Parc_Proc = New Repositorio.Parc_Proc()
            Dim repEvtReinf As New Repositorio.EventoREINFProcessoPagamento

            ' Parc_Proc part of the query, narrowed to one installment. The pieces below add their
            ' own filters.
            builderEmissao.Append(String.Format(" SELECT Conf_Proc 
                                  FROM Parc_Proc    
                                  WHERE Empresa_proc = {0}
                                    AND Obra_Proc = '{1}'
                                    AND Num_Proc = {2}
                                    AND NumParc_Proc = {3} ", codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProcesso, numeroParcela))

            builderPagas.Append(String.Format(" SELECT ConfProc_Pag 
                                     FROM ContasPagas 
                                     WHERE Empresa_pag = {0}
                                       AND ObraProc_Pag = '{1}'
                                       AND NumProc_Pag = {2}
                                       AND NumParc_Pag =  {3} ", codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProcesso, numeroParcela))

            Select Case tipoConfirmacao
                Case 1 'Acrescenta à existente
                    builderConfirmado.Append(builderEmissao.ToString())
                    ' Type 1: Conf_Proc must contain valorConfirmar and the status must not be 2.
                    ' UNION ALL keeps matches from both tables, so a paid record containing the
                    ' code also counts.
                    builderConfirmado.Append(String.Format(" AND StatusParc_proc <> 2 AND Conf_Proc LIKE ('%{0}%') ", Replace(valorConfirmar, "'", "''")))

                    builderConfirmado.Append(" UNION ALL ")

                    builderConfirmado.Append(builderPagas.ToString())
                    builderConfirmado.Append(String.Format(" AND ConfProc_Pag LIKE ('%{0}%') ", Replace(valorConfirmar, "'", "''")))
                Case 2 'Muda a existente
                    builderConfirmado.Append(builderEmissao.ToString())
                    ' valorConfirmar goes in unquoted as the IN list, for example "0,1". The
                    ' ContasPagas part has no extra filter, so any paid row for the installment
                    ' returns True.
                    builderConfirmado.Append(String.Format(" AND StatusParc_Proc IN ({0}) ", valorConfirmar))

                    builderConfirmado.Append(" UNION ")

                    builderConfirmado.Append(builderPagas.ToString())
            End Select

            repParcProc.loadDefaultView(builderConfirmado.ToString())

            Return repParcProc.RowCount > 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Blocks changes when the process, or the report tied to the installment, has an
    ''' administration-report link found by TemVincConfAdmObra. Sucesso starts True, and a found
    ''' link makes it False with the helper's message.
    ''' </summary>
    Public Function RealizarValidacoesRelAdmObra(codigoEmpresa As Integer,
                                                 codigoObraProc As String,
                                                 numeroProcesso As Integer,
                                                 numeroParcela As Integer,
                                                 codigoObraRelat As String,
                                                 numeroRelatorio As String) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim resultadoExecucaoRelatorio As New ResultadoExecucao
            Dim gerFinanceiro As New GerFinanceiro
            Dim dadosRelatorio As String = ""

            resultadoExecucao.Sucesso = True

            ' Here Sucesso = True from the helper means a link exists, so it becomes a failure of
            ' this method.
            resultadoExecucaoRelatorio = gerFinanceiro.TemVincConfAdmObra(codigoEmpresa, numeroProcesso, 4, 1, codigoObraProc, 0, 0, 0, "")

            If resultadoExecucaoRelatorio.Sucesso Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(resultadoExecucaoRelatorio.Mensagem)
                Return resultadoExecucao
            End If

            'Faz essa verificação para o controle, pois pode vim de outras telas são todos (wacc, frmprocessos, runfrmprocessos) que não preenchem os parâmetros de relatório.
            If String.IsNullOrEmpty(codigoObraRelat) And String.IsNullOrEmpty(numeroRelatorio) Then
                ' Callers that pass no report data get it from the invoice link as "obra,numero".
                ' For example, "A1,15" gives obra "A1" and report "15".
                dadosRelatorio = gerFinanceiro.RetornaCodigoRelVinculadoANF(codigoEmpresa, codigoObraProc, numeroProcesso, numeroParcela)
                If Not String.IsNullOrEmpty(dadosRelatorio) Then
                    codigoObraRelat = Split(dadosRelatorio, ",")(0)
                    numeroRelatorio = Split(dadosRelatorio, ",")(1)
                End If
            End If

            ' The report-level check runs only when both obra and report number are known. Its
            ' failure is recorded, but the method still runs to the final Return.
            If Not String.IsNullOrEmpty(codigoObraRelat) And Not String.IsNullOrEmpty(numeroRelatorio) Then
                resultadoExecucaoRelatorio = gerFinanceiro.TemVincConfAdmObra(codigoEmpresa, numeroProcesso, 4, 3, codigoObraProc, numeroProcesso, numeroParcela, numeroRelatorio, codigoObraRelat)
                If resultadoExecucaoRelatorio.Sucesso Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem(resultadoExecucaoRelatorio.Mensagem)
                End If
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the user's authority limit for the total that would result. That total is the stored
    ''' normal additions (tipoAlcada 0, authority 7) or discounts (tipoAlcada 1, authority 18) of
    ''' the installment plus the new value. The ValidaAlcadaUsuario result is returned as is.
    ''' </summary>
    Public Function ControlaAlcadaAcrescimoDesconto(codigoEmpresa As Long,
                                                    codigoObraProc As String,
                                                    numeroProcesso As Integer,
                                                    numeroParcela As Integer,
                                                    valorInserido As Double,
                                                    tipoValidacao As Boolean,
                                                    tipoAlcada As Byte,
                                                    numeroRegistro As Integer,
                                                    usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim Valor As Double = 0
            Dim RepEventoReinf As New Repositorio.EventoREINFProcessoPagamento
            Dim sqlAcrescDesc As New Text.StringBuilder
            Dim GeralAlcada As New GerAlcada
            Dim valorAlcadaAtributo As Decimal = 0
            Dim tipoAlcadaInserido As Integer = 0

            Select Case tipoAlcada

                Case 0 'Validação do Acréscimo Normal

                    ' COALESCE makes an installment with no additions sum to 0 instead of NULL.
                    sqlAcrescDesc.Append(String.Format(" SELECT COALESCE(SUM(Valor_acd),0) as Valor
                                          FROM AcrescDesc_Proc
                                          WHERE NumProc_Acd = {0}
                                          And Obra_Acd = '{1}'
                                          AND Empresa_Acd = {2}
                                          AND NumParc_Acd = {3}
                                          AND Tipo_Acd = 0", numeroProcesso, Replace(codigoObraProc, "'", "''"), codigoEmpresa, numeroParcela))

                    ' tipoValidacao True leaves out numeroRegistro, so an edited addition is
                    ' counted once, at its new value. For example, stored 300 including an old
                    ' 100, edited to 200, gives 200 + 200 = 400.
                    If tipoValidacao = True Then
                        sqlAcrescDesc.Append(String.Format(" AND Numero_acd <> {0}", numeroRegistro))
                    End If

                Case 1 'Validação do Desconto Normal

                    ' Only discounts with Modo_Acd 0 are summed, and no record is ever left out
                    ' here, whatever tipoValidacao is.
                    sqlAcrescDesc.Append(String.Format(" SELECT COALESCE(SUM(Valor_acd),0) As Valor
                                          From AcrescDesc_Proc
                                          Where NumProc_Acd = {0}
                                          And Obra_Acd = '{1}'
                                          And Empresa_Acd = {2}
                                          AND NumParc_Acd = {3}
                                          AND Tipo_Acd = 1 AND Modo_Acd = 0", numeroProcesso, Replace(codigoObraProc, "'", "''"), codigoEmpresa, numeroParcela))

            End Select

            ' The repository only runs the sum query. The single "Valor" column is read back
            ' through its DefaultView recordset.
            RepEventoReinf.LoadSqlRecordset(sqlAcrescDesc.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

            If RepEventoReinf.RowCount > 0 Then
                ' With no rows, Valor stays 0.
                Valor = DirectCast(RepEventoReinf.DefaultView, UAUADODB.RecordsetClass).Fields("Valor").Value
            End If

            Select Case tipoAlcada
                Case 0 'Validação do Acréscimo Normal
                    ' Stored additions plus the new one are checked against authority type 7.
                    Valor += valorInserido
                    tipoAlcadaInserido = 7
                Case 1 'Validação do Desconto Normal
                    ' A discount arrives negative (the API passes the signed value), so
                    ' subtracting it adds its size: stored 200 and new -50 pass 250.
                    Valor -= valorInserido
                    tipoAlcadaInserido = 18
            End Select

            ' ValidaAlcadaUsuario receives the total as a Decimal.
            valorAlcadaAtributo = CDec(Valor)

            resultadoExecucao = GeralAlcada.ValidaAlcadaUsuario(codigoEmpresa, codigoObraProc, "", "", valorAlcadaAtributo, usuarioLogado, tipoAlcadaInserido, 0)

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
