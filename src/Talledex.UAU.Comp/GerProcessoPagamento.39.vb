' Creates linked discount payment processes from a parent process and handles related process
' comments and instalment data. For each linked entry, the retention amount is split into partial
' values, and each value becomes a child process. Each child gets its header, parameters, items,
' instalment, discount rows and link rows, plus an internal comment pointing back to the parent.
' The other methods add comments through GerAnexo or return comment SQL for the works
' administration report. They also read a process's contract and measurement, write a barcode and
' electronic payment settings onto instalments, and find the parent transport process of a child.
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' The same procVinc objects are reused for every partial value, so each pass overwrites
    ''' element 0 of their lists before saving. The header must be inserted first, because every
    ''' later row takes the number generated for it. With the default numNfProcPai of 0 no fiscal
    ''' document is linked. Errors are rethrown unchanged, and rows already written for earlier
    ''' partial values are not undone here.
    ''' </summary>
    Public Sub GerarDescontoVinculado(listaDescontoVinculado As List(Of ProcessoPagamento), usuario As String, numProcPai As Integer, valorProcPai As Double, processo As ProcessoPagamento, Optional numNfProcPai As Integer = 0)

        Dim repAcrescDescProc As New AcrescDesc_Proc
        ' One repository instance inserts the link rows for every entry and every partial value.
        Dim repProcVinc As New ProcVinc
        Dim infoParcProc As New Parc_ProcInfo
        Dim infoNotfiscProc As New Notfisc_ProcInfo

        Try

            For Each procVinc In listaDescontoVinculado

                ' Entries without Dados_proc are skipped entirely, and no child process is created
                ' for them.
                If Not IsNothing(procVinc.Dados_proc) Then

                    ''Gera parcelamento de impostos de retenção
                    Dim listaValoresParciais As String() = GerarListaImpostosRetencaoParcelado(processo, procVinc).ToArray()

                    ' One child process is created per partial value, and an empty list creates
                    ' none for this entry. For example, three values produce three consecutively
                    ' numbered processes, and their discount rows get NumParc_acd 1, 2 and 3.
                    For i As Integer = 0 To listaValoresParciais.Length - 1

                        ''Gerar Processo
                        Dim numeroProcess = GerarProximoNumeroProcessoPagamento(procVinc.Dados_proc.Empresa_proc, procVinc.Dados_proc.Obra_Proc)

                        'DadosProc
                        procVinc.Dados_proc.Num_Proc = numeroProcess
                        ' The new number is stored on the header before inserting it, so the
                        ' parameter, item, instalment and link rows that follow refer to an
                        ' existing process.
                        InserirDadosProc(procVinc.Dados_proc)

                        'DadosProcParam
                        procVinc.DadosProcParam.NumProc_ProcPar = numeroProcess
                        ' Parameters are inserted under the same generated number as the header.
                        InserirDadosProcParam(procVinc.DadosProcParam)

                        'ItensProc
                        procVinc.ListaItensProcesso(0).Itens_proc.NumProc_Item = numeroProcess
                        ' Only the first item receives the partial value. Any other items in
                        ' ListaItensProcesso are saved with whatever values they already hold.
                        procVinc.ListaItensProcesso(0).Itens_proc.ValUnitProc_Item = listaValoresParciais(i)

                        'ParcProc
                        procVinc.ListaParcProc(0).ValorParc_Proc = listaValoresParciais(i)
                        'Descontos
                        procVinc.listaAcrescDesc(0).Valor_acd = listaValoresParciais(i)
                        ' The discount instalment number is the 1-based position of the partial
                        ' value: i = 0 gives 1.
                        procVinc.listaAcrescDesc(0).NumParc_acd = i + 1

                        'Salvar Processo
                        GravarItensProcessoPagamento(procVinc.Dados_proc.Empresa_proc, procVinc.Dados_proc.Obra_Proc, numeroProcess, procVinc.ListaItensProcesso)

                        ' Fiscal document linking needs both the entry's flag and a positive
                        ' parent note number. With the default of 0 this block is skipped.
                        If procVinc.vincularDocFiscalTodosProcesso And numNfProcPai > 0 Then
                            infoNotfiscProc = MontarInfoNotfiscProc(procVinc.Dados_proc.Empresa_proc, procVinc.Dados_proc.Obra_Proc, numeroProcess, TipoListaNotfiscProc.Processo_Pagamento, numNfProcPai)
                            GravarNotFiscProc(infoNotfiscProc)

                            ' The fiscal fields always come from instalment 1 of the parent,
                            ' whatever partial value is being processed. They are copied before
                            ' InserirParcProc so they are stored with the child's instalment.
                            infoParcProc = ConsultarParcProcPorChave(procVinc.Dados_proc.Empresa_proc, procVinc.Dados_proc.Obra_Proc, numProcPai, 1).GetInfoData()

                            procVinc.ListaParcProc(0).VlDocFisc_Proc = infoParcProc.VlDocFisc_Proc
                            procVinc.ListaParcProc(0).DtDocFisc_Proc = infoParcProc.DtDocFisc_Proc
                            procVinc.ListaParcProc(0).DocFiscal_Proc = infoParcProc.DocFiscal_Proc

                        End If
                        ' The number is set after the fiscal block, and the instalment is inserted
                        ' only after the items were saved.
                        procVinc.ListaParcProc(0).Num_Proc = numeroProcess
                        InserirParcProc(procVinc.ListaParcProc(0))

                        'Salvar Acesc/Desc Parc
                        If procVinc.ListaParcProcMedicao.Count <> 0 Then
                            procVinc.ListaParcProcMedicao(0).ValorParc_Proc = listaValoresParciais(i)
                            GravarParcProcMedicao(procVinc)
                        End If

                        ' The discount row stays attached to the parent and records the child's
                        ' number and works, which links the discount to the child.
                        procVinc.listaAcrescDesc(0).NumProc_acd = numProcPai
                        procVinc.listaAcrescDesc(0).NumProcFilho_Acd = numeroProcess
                        procVinc.listaAcrescDesc(0).ObraFilho_Acd = procVinc.Dados_proc.Obra_Proc

                        ' The whole discount list is saved, but only element 0 was updated for
                        ' this partial value.
                        GravarDescontosProcessoPagamento(procVinc.listaAcrescDesc)

                        ' The measurement discount copies value, instalment and process numbers
                        ' from the discount row just saved, so both records stay in step.
                        If procVinc.listaAcrescDescMedicao.Count <> 0 Then
                            procVinc.listaAcrescDescMedicao(0).Valor_Acd = procVinc.listaAcrescDesc(0).Valor_acd
                            procVinc.listaAcrescDescMedicao(0).NumParc_Acd = procVinc.listaAcrescDesc(0).NumParc_acd
                            procVinc.listaAcrescDescMedicao(0).NumProc_Acd = procVinc.listaAcrescDesc(0).NumProc_acd
                            procVinc.listaAcrescDescMedicao(0).NumProcFilho_Acd = procVinc.listaAcrescDesc(0).NumProcFilho_Acd

                            GravarAcresDescMedicao(procVinc.listaAcrescDescMedicao(0))
                        End If

                        ' Duplicate link rows are removed by grouping on all eleven key fields and
                        ' rebuilding each row from those fields alone; other ProcVincInfo
                        ' properties are not carried over. From the second pass onward the two
                        ' process numbers were already set on every row, so grouping effectively
                        ' collapses on the other nine fields.
                        procVinc.listaProcVinc = procVinc.listaProcVinc.GroupBy(Function(x) (x.Empresa_PrVinc, x.Obra_PrVinc, x.InsumoProc_PrVinc, x.Item_PrVinc, x.Prod_PrVinc, x.Contrato_PrVinc, x.Comp_PrVinc, x.InsumoPL_PrVinc, x.PLMes_PrVinc, x.NumProc_PrVinc, x.NumProcVinc_PrVinc)).Select(Function(x) New ProcVincInfo With {.Empresa_PrVinc = x.Key.Empresa_PrVinc, .Obra_PrVinc = x.Key.Obra_PrVinc, .InsumoProc_PrVinc = x.Key.InsumoProc_PrVinc, .InsumoPL_PrVinc = x.Key.InsumoPL_PrVinc, .Item_PrVinc = x.Key.Item_PrVinc, .Prod_PrVinc = x.Key.Prod_PrVinc, .Contrato_PrVinc = x.Key.Contrato_PrVinc, .PLMes_PrVinc = x.Key.PLMes_PrVinc, .Comp_PrVinc = x.Key.Comp_PrVinc, .NumProcVinc_PrVinc = x.Key.NumProcVinc_PrVinc, .NumProc_PrVinc = x.Key.NumProc_PrVinc}).ToList()


                        'SalvarProcessoVinculado
                        For Each procecVinc In procVinc.listaProcVinc
                            ' Each link row is reassigned to the parent and the current child
                            ' before insertion. The same objects are renumbered again on the next
                            ' pass.
                            procecVinc.NumProc_PrVinc = numProcPai
                            procecVinc.NumProcVinc_PrVinc = numeroProcess
                            repProcVinc.Insert(procecVinc)
                        Next

                        'comentário no processo da geração do processo
                        GravarComentarioProcessoVinculado(procVinc.Dados_proc.Empresa_proc, procVinc.Dados_proc.Obra_Proc, numeroProcess, numProcPai, procVinc.Dados_proc.CodForn_Proc, valorProcPai, usuario)

                    Next
                End If

            Next

        Catch ex As Exception
            ' The exception is rethrown as is, so the caller receives the original error.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Gravar comentário no processo de pagamento que está sendo gerado
    ''' </summary>
    Public Sub GravarComentarioProcessoVinculado(empresa As Short, obra As String, numProcesso As Integer, numProcessoPai As Integer, codFornecedor As Integer, valorDesconto As Double, usuario As String)

        ' Supplier description lookup is the only use of GerPessoas here.
        Dim repAnexos As New GerAnexo
        Dim repPessoas As New GerPessoas
        Dim comentario As String

        Try

            ' The value uses thousands grouping and two decimals, so 1234567.5 prints as
            ' 1,234,567.50 under a culture with those separators.
            comentario = String.Format("Este é um Processo do tipo Vinculado! Processo de Origem: {0} Obra: {1} Fornecedor: {2} Valor Original: {3}", numProcessoPai, obra, repPessoas.ConsultarDescricaoPessoa(codFornecedor), Format(valorDesconto, "###,###,###,###,##0.00"))

            ' The document key is uppercased, so process 15 in works "ob01" gives "PROCESSO
            ' 15-OB01". InserirComentario and AtualizarVinculos both use this same key.
            Dim numDoc As String = String.Format("PROCESSO {0}-{1}", numProcesso, obra).ToUpper
            repAnexos.InserirComentario(GerAnexo.TipoComentario.Interna, numDoc, comentario, Date.Now, usuario.ToUpper, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            ' After inserting the comment, the comment links for that key are updated, with the
            ' company passed as text.
            repAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, numDoc, CType(empresa, String), True)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Gravar comentário no processo de pagamento que está sendo gerado
    ''' </summary>
    Public Sub GravarComentarioGeracaoProcesso(empresa As Short, obra As String, numProcesso As Integer, usuario As String, localGeracao As String)

        Dim repAnexos As New GerAnexo
        Dim repPessoas As New GerPessoas

        Try
            ' The key is built the same way as in GravarComentarioProcessoVinculado, so both
            ' comments attach to the same process document.
            Dim numDoc As String = String.Format("PROCESSO {0}-{1}", numProcesso, obra).ToUpper

            ' The caller's localGeracao text is stored as the comment itself, unchanged.
            repAnexos.InserirComentario(GerAnexo.TipoComentario.Interna, numDoc, localGeracao, Date.Now, usuario.ToUpper, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            repAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, numDoc, CType(empresa, String), True)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds and returns SQL text without running it; the caller must execute it. An empty string
    ''' is returned when no report number is given or when tipo is neither 0 (instalment added) nor
    ''' 1 (instalment removed).
    ''' </summary>
    Public Function GerarComentarioProcessoVinculadoAdmObra(tipo As Short, empresa As Short, obra As String, numProcesso As Integer, numParcela As Integer, numRelatorio As Integer, usuario As String) As String

        Dim comentario As String = ""
        Dim strSQL As String = ""
        Dim repAnexos As New GerAnexo
        Dim msgLogRecovery As String

        Try
            ' With no report, strSQL is still empty here, so an empty string is returned.
            If numRelatorio = 0 Then
                Return strSQL
            End If

            Select Case tipo
                Case 0
                    comentario = String.Format("Foi inserida a parcela [{0}] do processo de pagamento [{1}] da obra [{2}] e empresa [{3}]", numParcela, numProcesso, obra, empresa)
                Case 1
                    comentario = String.Format("Foi removida a parcela [{0}] do processo de pagamento [{1}] da obra [{2}] e empresa [{3}]", numParcela, numProcesso, obra, empresa)
                Case Else
                    Return ""
            End Select

            ' This key is not uppercased: works "Ob1" and report 12 give "RELATORIOADMOBRA
            ' Ob1-12".
            Dim numDoc As String = String.Format("RELATORIOADMOBRA {0}-{1}", obra, numRelatorio)
            ' Single quotes are doubled because these values are embedded inside SQL string
            ' literals.
            Dim numDocSql As String = Replace(numDoc, "'", "''")
            Dim usuarioSql As String = Replace(usuario, "'", "''")
            Dim comentarioSql As String = Replace(comentario, "'", "''")

            ' If this user already has a comment on the document at the current second, the new
            ' row is stamped one second after the latest existing timestamp; otherwise it gets the
            ' current time. Both timestamps use the style 20 text format. numDocSql fills
            ' placeholders 0, 3, 5 and 10, and empresa fills 2, 7, 9 and 13.
            strSQL = String.Format("IF EXISTS
	                    (SELECT *
	                    FROM Comentario
	                    WHERE NumDoc_Com = '{0}'
		                    AND User_Com = '{1}'
		                    AND DataHora_Com = CONVERT(VARCHAR(20), GETDATE(), 20)
		                    AND Tipo_Com = 2
		                    AND UsrLogin_Com = 'Todos'
		                    AND CodGrupo_Com = 'Todos'
		                    AND Empresa_Com = {2}
		                    AND Excluido_Com = 0) 
                    Begin
		                    INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, Comentario_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Excluido_Com)
	                            VALUES ('{3}',
			                            '{4}',
			                            (SELECT CONVERT(VARCHAR(20), DATEADD(s,1,MAX(DataHora_Com)), 20)
                                            FROM Comentario
                                            WHERE NumDoc_Com = '{5}'
	                                            AND User_Com = '{6}'
	                                            AND Tipo_Com = 2
	                                            AND UsrLogin_Com = 'Todos'
	                                            AND CodGrupo_Com = 'Todos'
	                                            AND Empresa_Com = {7}
	                                            AND Excluido_Com = 0),
			                            2,
			                            '{8}',
			                            'Todos',
			                            'Todos',
			                            {9},
			                            0) 
                    End
                    else
                    BEGIN
		                    INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, Comentario_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Excluido_Com)
	                            VALUES ('{10}',
			                            '{11}',
			                            CONVERT(VARCHAR(20), GETDATE(), 20),
			                            2,
			                            '{12}',
			                            'Todos',
			                            'Todos',
			                            {13},
			                            0) 
                    END", numDocSql, usuarioSql, empresa,
                                                                          numDocSql, usuarioSql, numDocSql,
                                                                          usuarioSql, empresa, comentarioSql, empresa,
                                                                          numDocSql, usuarioSql, comentarioSql, empresa)

            'Atualizar a quantidade de anexos do Relatório de Administração de Obra
            msgLogRecovery = String.Format("UPDATE RelatorioAdmObra
                           SET Anexos_RelAdmObr = Coalesce(Anexos_RelAdmObr, 0) + 1
                           WHERE Obra_RelAdmObr = '{0}'
	                         AND Num_RelAdmObr = {1}
                             AND Empresa_RelAdmObr = {2}
                             AND (Anexos_RelAdmObr IS NULL 
                                  OR Anexos_RelAdmObr = 0)",
                                                    Replace(obra, "'", "''"), numRelatorio, empresa)

            ' The insert and the attachment counter update are joined with a semicolon and a
            ' newline into one batch. The counter is only raised from null or 0, so repeated
            ' comments leave it at 1.
            Return strSQL & ";" & vbNewLine & msgLogRecovery

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retornar o contrato e a medição da parcela do processo de pagamento
    ''' </summary>
    ''' <param name="empresa">Codigo Empresa</param>
    ''' <param name="obra">Nome da Obra</param>
    ''' <param name="numProcesso">Numerdo do Processo</param>
    ''' <returns>Contrato e medição</returns>
    Public Function ConsultarContratoEMedicao(ByVal empresa As Int32, ByVal obra As String, ByVal numProcesso As Int32) As (Contrato As Double, Medicao As Double)

        ' These stay 0 when no row is found, so a missing process yields (0, 0).
        Dim contrato As Double = 0.0
        Dim medicao As Double = 0.0
        Dim strSQL As String
        Dim rsProcesso As UAUADODB.Recordset = New UAUADODB.Recordset

        Try
            ' Open processes and paid accounts are searched together through UNION, so the process
            ' is found in either table. UNION also removes identical rows.
            strSQL = " SELECT Contrato_Proc AS Contrato, " &
                           "CodMed_Proc AS Medicao" &
                       " FROM dados_proc " &
                      " WHERE Empresa_Proc = " & empresa & vbNewLine _
                        & "   AND Obra_Proc = '" & Replace(obra, "'", "''") & "'" & vbNewLine _
                        & "   AND Num_Proc = " & numProcesso & vbNewLine _
                        & " UNION " & vbNewLine _
                        & " SELECT Contrato_Pag AS Contrato, " &
                           "CodMed_Pag AS Medicao" &
                       " FROM ContasPagas " &
                      " WHERE Empresa_Pag = " & empresa & vbNewLine _
                        & "   AND ObraProc_Pag = '" & Replace(obra, "'", "''") & "'" & vbNewLine _
                        & "   AND NumProc_Pag = " & numProcesso

            ' The query is run through the ContasPagas repository even though it also reads
            ' dados_proc.
            rsProcesso = New ContasPagas().ExecuteSql(strSQL)

            ' Only the first returned row is read. A null column is returned as 0.
            If Not rsProcesso.EOF Then
                contrato = If(IsDBNull(rsProcesso.Fields("Contrato").Value), 0, CDbl(rsProcesso.Fields("Contrato").Value))
                medicao = If(IsDBNull(rsProcesso.Fields("Medicao").Value), 0, CDbl(rsProcesso.Fields("Medicao").Value))
            End If

            Return (contrato, medicao)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' With parc = 0 all instalments of the process are updated; otherwise only that instalment is
    ''' updated.
    ''' </summary>
    Public Function AtualizarCodigoBarrasNoProcessoPgto(empresa As Short, obra As String, processo As Integer, codigoDeBarras As String, Optional parc As Integer = 0) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim repProcesso As New GerProcessoPagamento
        Dim listaFormasPagto As New FormasPagamento
        Dim listaTipoPagamento As New TiposPagamento
        Dim objInfoParcelas As List(Of Parc_ProcInfo)
        Dim objInfoObra As Obras
        Dim formaPgtoInclusa As String = String.Empty
        Dim tipoPgtoInclusa As String = String.Empty


        Try

            If parc = 0 Then
                objInfoParcelas = repProcesso.ConsultarParcProcPorProcessos(empresa, obra, processo).GetToList(Of Parc_ProcInfo)()
            Else
                objInfoParcelas = repProcesso.ConsultarParcProcPorChave(empresa, obra, processo, parc).GetToList(Of Parc_ProcInfo)()
            End If
            ' A missing instalment, or a process with none, is reported as a paid account and
            ' returns success without changing anything.
            If objInfoParcelas.Count = 0 Then
                retorno.Mensagem = "O processo selecionado é uma conta paga. Não atualiza código de barras."
                retorno.Sucesso = True
                Return retorno
            End If

            ' A "DVQ" confirmation on any selected instalment blocks the whole update.
            If objInfoParcelas.Exists(Function(value) value.Conf_Proc.Contains("DVQ")) Then
                retorno.Mensagem = "O processo de pagamento está com confirmação DVQ. Não é possível atualizar o código de barras."
                retorno.Sucesso = False
                Return retorno
            End If

            ' If any instalment lacks a bank or account, every selected instalment gets the works'
            ' default bank and account, including those that already had one.
            If objInfoParcelas.FindIndex(Function(x) x.IsColumnNull("BanContParc_proc") OrElse x.IsColumnNull("Conta_Proc") OrElse x.BanContParc_proc = 0 OrElse String.IsNullOrEmpty(x.Conta_Proc)) <> -1 Then
                Using repObra As New GerObras
                    objInfoObra = repObra.ConsultarObraPorChave(empresa, obra)
                    ' With no default bank on the works, the method returns the message without
                    ' setting Sucesso here.
                    If objInfoObra.IsColumnNull("NumeroBancoPg_obr") Then
                        retorno.Mensagem = "Não há banco e conta padrão configurados na obra, para que possam ser vinculados as parcelas do processo."
                        Return retorno
                    End If
                End Using
                For Each value In objInfoParcelas
                    value.BanContParc_proc = objInfoObra.NumeroBancoPg_obr
                    value.Conta_Proc = objInfoObra.ContaBancoPg_obr
                Next
            End If

            Dim indexFormasPagtBanco As Integer
            ' The payment form is chosen from the first instalment's bank alone, after defaulting.
            ' Case Else picks the same form as the 275 group.
            Select Case objInfoParcelas.First().BanContParc_proc
                Case 453
                    indexFormasPagtBanco = listaFormasPagto.RetornarFormasPagamento().ToList().FindIndex(Function(banco) banco.FormaPgtoEletronico = FormasPagamento.CodigoFormaPagamentoEletronico.BoletoBradesco)
                Case 275, 291, 356, 389
                    indexFormasPagtBanco = listaFormasPagto.RetornarFormasPagamento().ToList().FindIndex(Function(banco) banco.FormaPgtoEletronico = FormasPagamento.CodigoFormaPagamentoEletronico.BoletoSantander_ItauAntigo_CEF)
                Case 21, 745
                    indexFormasPagtBanco = listaFormasPagto.RetornarFormasPagamento().ToList().FindIndex(Function(banco) banco.FormaPgtoEletronico = FormasPagamento.CodigoFormaPagamentoEletronico.BoletoBB)
                Case Else
                    indexFormasPagtBanco = listaFormasPagto.RetornarFormasPagamento().ToList().FindIndex(Function(banco) banco.FormaPgtoEletronico = FormasPagamento.CodigoFormaPagamentoEletronico.BoletoSantander_ItauAntigo_CEF)

            End Select

            ' FindIndex returns -1 when no configured payment form has the wanted electronic code,
            ' so the method stops with a message.
            If indexFormasPagtBanco <> -1 Then
                ' RetornarFormasPagamento is called again here, and the index found in the earlier
                ' call is applied to this new list.
                formaPgtoInclusa = listaFormasPagto.RetornarFormasPagamento().ToList()(indexFormasPagtBanco).FormaPgtoEletronico
            Else
                retorno.Mensagem = String.Format("O banco {0} utilizado para pagamento das parcelas não suporta formas de pagamento para boleto!", objInfoParcelas(0).BanContParc_proc)
                Return retorno
            End If

            Dim indexTipoPagtBanco As Integer

            ' The payment type is also chosen from the first instalment's bank. Bank 409 is
            ' handled only in this selection.
            Select Case objInfoParcelas.First().BanContParc_proc
                Case 275, 356, 409
                    indexTipoPagtBanco = listaTipoPagamento.RetornarTiposPagamento.ToList().FindIndex(Function(tipoBanco) tipoBanco.TipoPgtoEletronico = TiposPagamento.CodigoTipoPagamentoEletronico.Titulo)
                Case 453
                    indexTipoPagtBanco = listaTipoPagamento.RetornarTiposPagamento.ToList().FindIndex(Function(tipoBanco) tipoBanco.TipoPgtoEletronico = TiposPagamento.CodigoTipoPagamentoEletronico.CobrancaBradesco)
                Case Else
                    indexTipoPagtBanco = listaTipoPagamento.RetornarTiposPagamento.ToList().FindIndex(Function(tipoBanco) tipoBanco.TipoPgtoEletronico = TiposPagamento.CodigoTipoPagamentoEletronico.LiquidacaoTitulos)
            End Select

            ' A -1 index means the wanted type is not configured, and the method returns with a
            ' message before any instalment is changed.
            If indexTipoPagtBanco <> -1 Then
                tipoPgtoInclusa = listaTipoPagamento.RetornarTiposPagamento.ToList()(indexTipoPagtBanco).TipoPgtoEletronico
            Else
                retorno.Mensagem = String.Format("O banco {0} utilizado para pagamento das parcelas não suporta o tipo de pagamento de Fornecedores.", objInfoParcelas(0).BanContParc_proc)
                Return retorno
            End If

            For Each parcela In objInfoParcelas

                ' Each instalment gets the same barcode and a fixed "Débito Eletrônico" label.
                parcela.CodigoBarra_Proc = codigoDeBarras
                parcela.TipoChq_Proc = "Débito Eletrônico"
                parcela.TipopagParc_proc = formaPgtoInclusa
                ' The electronic payment type code is stored in StatusBoleto_Proc.
                parcela.StatusBoleto_Proc = tipoPgtoInclusa
                ' Instalments are saved one at a time, so an error midway leaves earlier
                ' instalments updated.
                repProcesso.AlterarParcProc(parcela)

            Next

            ' Success is derived from the message being blank, since every failure path above sets
            ' a message.
            retorno.Sucesso = retorno.Mensagem.Trim = ""
            Return retorno


        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Retorna a chave primária NumProc_Proc do processo de transport vinculado onde o processo de medição é filho.
    ''' </summary>
    ''' <returns>NumProc_Proc do processo de transporte vinculado</returns>
    Public Function RetornarProcessoPaiTransporte(empresa As Short, obra As String, procV As Integer) As Integer

        ' Returns 0 when no parent is found.
        Dim repDadosProc As New Dados_Proc
        Dim numProcPai As Integer = 0

        Try

            ' Looks for link rows whose child is procV, keeping only children whose Dados_Proc row
            ' has TipoDoc_Proc = 4, and returns the parent number. DISTINCT removes repeats of the
            ' same parent.
            repDadosProc.loadDefaultView($"  SELECT DISTINCT ProcVinc.NumProc_PrVinc FROM Dados_Proc 
                                INNER JOIN ProcVinc
                                ON Dados_Proc.Empresa_proc = ProcVinc.Empresa_PrVinc
                                AND Dados_Proc.Obra_Proc = ProcVinc.Obra_PrVinc
                                AND Dados_Proc.Num_Proc = ProcVinc.NumProcVinc_PrVinc 
                                WHERE Empresa_PrVinc = {empresa} 
                                AND Obra_PrVinc = '{Replace(obra, "'", "''")}' 
                                AND NumProcVinc_PrVinc = {procV}
                                AND TipoDoc_Proc = 4 ")
            ' If several parents match, only the first row's value is used.
            If repDadosProc.RowCount > 0 Then
                numProcPai = Dbl(repDadosProc.GetColumn("NumProc_PrVinc"))
            End If

            Return numProcPai

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
