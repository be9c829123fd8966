' Loads the data behind payment processes (pagamento) and runs approvals on their parcels. Most
' methods take one empresa, one obra and a comma-separated list of process numbers. They build a
' SQL SELECT for one table, run it through that table's repository object and return the object.
' FormatarListaNumerosProcesso checks and rebuilds every process list before it reaches an IN
' clause. ConsultarProcessosPagamento assembles a larger filtered listing of open parcels.
' AprovarDVQ validates a date (D), value (V) or quantity (Q) confirmation, then approves or
' withdraws it.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.ComponentesFrontEnd
Imports System.ComponentModel.DataAnnotations
Imports System.Text
Imports System.Transactions
Imports Microsoft.Office.Interop
Imports UAU.Repositorio.Enums
#End Region

Partial Public Class GerProcessoPagamento
    Implements IDisposable

    ''' <summary>
    ''' Returns RelAdmObraProc rows for one empresa, one obra and a list of process numbers. Every
    ''' later Consultar...ProcessosPagamento method repeats this pattern, each with its own table
    ''' and column names.
    ''' </summary>
    Public Function ConsultarRelatorioAdmObraProcessosPagamento(empresa As Short, obra As String,
                                                                processos As String) As RelAdmObraProc

        Dim relAdmObraProc As New RelAdmObraProc

        Try

            ' The obra text goes into a quoted literal with each single quote doubled, so O'X
            ' becomes 'O''X'. empresa is a Short, so it can only print as a number. The process
            ' list passes through FormatarListaNumerosProcesso, which throws ArgumentException
            ' before any query runs if an item is not an integer.
            relAdmObraProc.loadDefaultView(String.Format("SELECT * 
                                            FROM RelAdmObraProc AS relproc
                                           WHERE relproc.Empresa_RelProc = {0}
                                             AND relproc.ObraProc_RelProc = '{1}'
                                             AND relproc.NumProc_RelProc IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            ' The caller reads the rows from the same object the query was loaded into.
            Return relAdmObraProc
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace; nothing is
            ' wrapped or logged here.
            Throw
        End Try
    End Function

    Public Function ConsultarAcrescimoDescontosProcessosPagamento(empresa As Short, obra As String,
                                                                  processos As String) As AcrescDesc_Proc

        Dim acrescDescontoProc As New AcrescDesc_Proc

        Try

            ' Same three filters on the _acd columns of AcrescDesc_Proc; a process list of "1, 2"
            ' becomes IN(1,2).
            acrescDescontoProc.loadDefaultView(String.Format("SELECT * 
                                            FROM AcrescDesc_Proc AS acr
                                           WHERE acr.Empresa_acd = {0}
                                             AND acr.Obra_acd = '{1}'
                                             AND acr.NumProc_acd IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return acrescDescontoProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarFEstoqueProcessosPagamento(empresa As Short, obra As String,
                                                         processos As String) As FEstoque

        Dim festoque As New FEstoque

        Try

            ' Same filters on FEstoque, using its Empresa_est, Obra_Est and NumProc_Est columns.
            festoque.loadDefaultView(String.Format("SELECT * 
                                            FROM FEstoque AS f
                                           WHERE f.Empresa_est = {0}
                                             AND f.Obra_Est = '{1}'
                                             AND f.NumProc_Est IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return festoque
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarSaidaProcessosPagamento(empresa As Short, obra As String,
                                                     processos As String) As Saida

        Dim saida As New Saida

        Try

            ' Same filters on Saida, matched through the _sai columns.
            saida.loadDefaultView(String.Format("SELECT * 
                                            FROM Saida AS s
                                           WHERE s.Empresa_sai = {0}
                                             AND s.Obra_sai = '{1}'
                                             AND s.NumProc_sai IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return saida
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarEntradaProcessosPagamento(empresa As Short, obra As String,
                                                       processos As String) As Entrada

        Dim entrada As New Entrada

        Try

            ' Same filters on Entrada, matched through the _ent columns.
            entrada.loadDefaultView(String.Format("SELECT * 
                                            FROM Entrada AS e
                                           WHERE e.Empresa_ent = {0}
                                             AND e.Obra_ent = '{1}'
                                             AND e.NumProc_ent IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return entrada
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarHistóricosEntregaProcessosPagamento(empresa As Short, obra As String,
                                                                 processos As String) As HistoricoEntrega

        Dim historicoEntrega As New HistoricoEntrega

        Try

            ' Same filters on HistoricoEntrega, matched through the _Hen columns.
            historicoEntrega.loadDefaultView(String.Format("SELECT * 
                                            FROM HistoricoEntrega AS hite
                                           WHERE hite.Empresa_Hen = {0}
                                             AND hite.Obra_Hen = '{1}'
                                             AND hite.NumProc_Hen IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return historicoEntrega
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarItensOrdensCompraProcessosPagamento(empresa As Short, obra As String,
                                                                 processos As String) As ItensOrdemCompra

        Dim itensOrdemCompra As New ItensOrdemCompra

        Try

            ' Here the numbers in processos are compared with NumeroOC_Ioc, the order-number
            ' column. Each listed number is therefore matched as an order number, not through a
            ' process column.
            itensOrdemCompra.loadDefaultView(String.Format("SELECT * 
                                            FROM ItensOrdemCompra AS itocp
                                           WHERE itocp.Empresa_Ioc = {0}
                                             AND itocp.Obra_Ioc = '{1}'
                                             AND itocp.NumeroOC_Ioc IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return itensOrdemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarOrdensCompraProcessosPagamento(empresa As Short, obra As String,
                                                                 processos As String) As OrdemCompra

        Dim ordensCompra As New OrdemCompra

        Try

            ' OrdemCompra has no process column, so the join to vwDadosProc links each order
            ' (empresa, obra, order number) to process rows. The IN filter then runs on the view's
            ' NumProc_dproc. Only ord.* is selected, so the result keeps the OrdemCompra shape. An
            ' order that matches several view rows comes back once per match.
            ordensCompra.loadDefaultView(String.Format("SELECT ord.*
                                            FROM OrdemCompra AS ord
                                            INNER JOIN vwDadosProc w ON w.Empresa_dproc = ord.Empresa_Ocp  
                                                AND w.Obra_dproc = ord.Obra_Ocp 
                                                AND w.NumOc_dproc = ord.NumeroOC_Ocp
                                           WHERE ord.Empresa_Ocp = {0}
                                             AND ord.Obra_Ocp = '{1}'
                                             AND w.NumProc_dproc IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return ordensCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarVinculosProcessosPagamento(empresa As Short, obra As String,
                                                        processos As String) As ItemProcSI

        Dim itemProcSI As New ItemProcSI

        Try

            ' Same filters on ItemProcSI, matched through the _itsi columns.
            itemProcSI.loadDefaultView(String.Format("SELECT * 
                                            FROM ItemProcSI AS iprs
                                           WHERE iprs.Empresa_itsi = {0}
                                             AND iprs.Obra_itsi = '{1}'
                                             AND iprs.NumProc_itsi IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return itemProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarContasPagasProcessosPagamento(empresa As Short, obra As String,
                                                           processos As String) As ContasPagas

        Dim contasPagas As New ContasPagas

        Try

            ' In ContasPagas the obra is matched on ObraProc_Pag and the process on NumProc_Pag.
            contasPagas.loadDefaultView(String.Format("SELECT * 
                                            FROM ContasPagas AS cps
                                           WHERE cps.Empresa_pag = {0}
                                             AND cps.ObraProc_Pag = '{1}'
                                             AND cps.NumProc_Pag IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return contasPagas
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarParcelasProcessosPagamento(empresa As Short, obra As String,
                                                           processos As String) As Parc_Proc

        Dim parcProc As New Parc_Proc

        Try

            ' In Parc_proc the process number column is Num_Proc, without a suffix.
            parcProc.loadDefaultView(String.Format("SELECT * 
                                            FROM Parc_proc AS ppc
                                           WHERE ppc.Empresa_proc = {0}
                                             AND ppc.Obra_Proc = '{1}'
                                             AND ppc.Num_Proc IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return parcProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarItensPorProcessos(empresa As Short, obra As String,
                                                  processos As String) As Itens_Proc

        Dim itensProc As New Itens_Proc

        Try

            ' In Itens_Proc the obra column is ObraProc_Item.
            itensProc.loadDefaultView(String.Format("SELECT * 
                                            FROM Itens_Proc AS itep
                                           WHERE itep.Empresa_item = {0}
                                             AND itep.ObraProc_Item = '{1}'
                                             AND itep.NumProc_Item IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return itensProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarParametrosPorProcessos(empresa As Short, obra As String,
                                                    processos As String) As DadosProcParam

        Dim dadosProcParam As New DadosProcParam

        Try

            ' Same filters on DadosProcParam through its _ProcPar columns.
            dadosProcParam.loadDefaultView(String.Format("SELECT * 
                                            FROM DadosProcParam AS dps
                                           WHERE dps.Empresa_ProcPar = {0}
                                             AND dps.Obra_ProcPar = '{1}'
                                             AND dps.NumProc_ProcPar IN({2})",
                                         empresa,
                                         Replace(obra, "'", "''"),
                                         FormatarListaNumerosProcesso(processos)))

            Return dadosProcParam
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPreAcompEntregaPorProcessos(empresa As Short, obra As String, processos As String) As PreAcompEntrega
        Dim preAcompEntrega As New PreAcompEntrega

        Try
            ' Same filters on PreAcompEntrega, without a table alias.
            preAcompEntrega.loadDefaultView(String.Format("SELECT * 
                                             FROM PreAcompEntrega
                                             WHERE Empresa_pae = {0}
                                             AND Obra_pae = '{1}'
                                             AND NumProc_pae IN ({2})", empresa, Replace(obra, "'", "''"), FormatarListaNumerosProcesso(processos)))

            Return preAcompEntrega
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the summed item total of a single process, using Itens_Proc to carry the aggregate
    ''' row.
    ''' </summary>
    Public Function ConsultarTotalItensPorProcesso(empresa As Short, obra As String,
                                                   processo As String) As Itens_Proc

        Dim itensProc As New Itens_Proc

        Try

            ' SUM(Total_Item) is aliased TotalItem and grouped by the three keys, so the result
            ' has one row when the process has items and none otherwise. The number still passes
            ' through FormatarListaNumerosProcesso, so only an integer literal reaches the
            ' equality test.
            itensProc.loadDefaultView(String.Format("SELECT  Empresa_Item, ObraProc_Item, NumProc_Item, SUM (Total_Item) TotalItem
                                            FROM Itens_Proc 
                                           WHERE Empresa_item = {0}
                                             AND ObraProc_Item = '{1}'
                                             AND NumProc_Item = {2}
                                          GROUP BY  Empresa_Item, ObraProc_Item, NumProc_Item
                                            ", empresa, Replace(obra, "'", "''"), FormatarListaNumerosProcesso(processo)))

            Return itensProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the bank, account and confirmation fields of a process's parcels. It combines
    ''' parcels still in Parc_Proc with those recorded in ContasPagas, so one call finds a parcel in
    ''' either table.
    ''' </summary>
    Public Function ConsultarProcessoEmParcProcEContasPagas(empresa As Integer, obra As String, processo As Integer,
                                     numeroParcela As Integer) As UAUADODB.Recordset

        Dim strSQL As New System.Text.StringBuilder

        Dim parcela As New Repositorio.Parc_Proc
        Dim rs As UAUADODB.Recordset

        Try

            ' First branch of the UNION, on Parc_Proc. The obra is quote-doubled, while processo
            ' and empresa are Integers and print as plain numbers.
            strSQL.Append($"SELECT Empresa_Proc, Obra_Proc, Num_Proc, NumParc_proc, BanContParc_proc, Conta_Proc, Conf_Proc
 					  FROM Parc_Proc 
                      WHERE Num_Proc = {processo}
                            AND Obra_Proc = '{Replace(obra, "'", "''")}'
                            AND Empresa_Proc = {empresa}
                    ")
            ' A numeroParcela of zero or less means every parcel of the process. For example, 3
            ' adds "AND NumParc_Proc = 3" to this branch only.
            If numeroParcela > 0 Then
                strSQL.Append($"   AND NumParc_Proc = {numeroParcela} ")
            End If

            ' The status exclusion comes after the optional parcel filter, so it stays inside the
            ' first SELECT's WHERE. UNION matches columns by position: BancoProc_Pag lines up with
            ' BanContParc_proc and ConfProc_Pag with Conf_Proc. Plain UNION drops rows that are
            ' identical in all seven columns.
            strSQL.Append($"      AND StatusParc_proc <> 2   
         UNION 
                      SELECT Empresa_Pag, ObraProc_pag, NumProc_pag, NumParc_pag, BancoProc_Pag, Conta_Pag, ConfProc_Pag
					  FROM ContasPagas 
                      WHERE NumProc_pag = {processo}
                            AND ObraProc_pag = '{Replace(obra, "'", "''")}'
                            AND Empresa_Pag = {empresa} ")

            ' The same parcel filter is repeated in the second branch, so both halves describe the
            ' same parcel.
            If numeroParcela > 0 Then
                strSQL.Append($"      AND NumParc_Pag = {numeroParcela}")
            End If

            ' The built text is passed with adCmdStoredProc as TipoOrigemBanco. The recordset is
            ' returned after the Try only when no exception was raised.
            rs = parcela.LoadSqlRecordset(strSQL.ToString(),
                                              TipoOrigemBanco:=UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try

        Return rs
    End Function

    ''' <summary>
    ''' Approves or withdraws one confirmation kind for a single parcel: D by date, V by value or Q
    ''' by quantity. Each kind runs its validator first and then its approve or withdraw call. The
    ''' first failure returns Sucesso False with the class's MensagemDeValidacao text.
    ''' </summary>
    Public Function AprovarDVQ(usrConfirmou As String,
                                sobreporPermissao As Boolean,
                                aprovado As Boolean,
                                dvq As String,
                                empresa As Integer,
                                obra As String,
                                processo As Integer,
                                numeroParcela As Integer,
                                statusProcesso As Integer,
                                valorParcela As Double) As ResultadoExecucao
        ' parcelaDVQ carries the parcel key and current state to every validator and permission
        ' call below.
        Dim parcelaDVQ As New ParcelaDVQ
        Dim resultadoExecucao As New ResultadoExecucao
        Dim cGerMedicao As New GerMedicao
        Dim cargo As String = ""

        ' The result starts as success; only a failed check below turns it false.
        resultadoExecucao.Sucesso = True

        parcelaDVQ.codigo_empresa = empresa
        parcelaDVQ.codigo_obra = obra
        parcelaDVQ.numero_processo = processo
        parcelaDVQ.numero_parcela = numeroParcela
        ' All three status letters start as "D" before validation reads the parcel.
        parcelaDVQ.status_d = "D"
        parcelaDVQ.status_v = "D"
        parcelaDVQ.status_q = "D"
        parcelaDVQ.status_processo = statusProcesso
        ' adiantamento_parcela starts at 1; the quantity approval below passes it on.
        parcelaDVQ.adiantamento_parcela = 1
        parcelaDVQ.valor_parcela = valorParcela

        ' parcelaDVQ.codigo_departamento and cargo are passed with the user login before any
        ' validation runs.
        cGerMedicao.RetornarDeptoCargoUsuario(usrConfirmou, parcelaDVQ.codigo_departamento, cargo)

        ' This call sits outside the Try, so any exception it raises reaches the caller just like
        ' those rethrown below.
        ValidarArgumentosDVQ(usrConfirmou, dvq, parcelaDVQ)

        Try
            ' acao is "A" when approving and "D" when withdrawing; every validator receives it
            ' with sobreporPermissao.
            Dim acao As String = CStr(IIf(aprovado, "A", "D"))

            ' The letter is compared upper-cased, so "q" and "Q" behave alike. Any other letter
            ' matches no Case: nothing is validated or written, and Sucesso stays True.
            Select Case dvq.ToUpper()
                Case "D"
                    ' Validation comes first. When it fails, the permission call is never
                    ' attempted.
                    If Not ValidarDvqPorData(usrConfirmou, sobreporPermissao, acao, parcelaDVQ) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = MensagemDeValidacao

                        Return resultadoExecucao
                    End If

                    ' Approve and withdraw are separate calls that take the same key: empresa,
                    ' obra, processo and parcela.
                    If aprovado Then
                        If Not Me.AprovarPermissaoDvqData(usrConfirmou, parcelaDVQ.codigo_empresa,
                                                           parcelaDVQ.codigo_obra,
                                                           parcelaDVQ.numero_processo,
                                                           parcelaDVQ.numero_parcela) Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = MensagemDeValidacao

                            Return resultadoExecucao
                        End If
                    Else
                        If Not Me.DesaprovarPermissaoDvqData(usrConfirmou, parcelaDVQ.codigo_empresa,
                                                           parcelaDVQ.codigo_obra,
                                                           parcelaDVQ.numero_processo,
                                                           parcelaDVQ.numero_parcela) Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = MensagemDeValidacao

                            Return resultadoExecucao
                        End If
                    End If


                ' The value branch has the same shape, with the value-specific validator and
                ' permission calls.
                Case "V"
                    If Not ValidarDvqPorValor(usrConfirmou, sobreporPermissao, acao, parcelaDVQ) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = MensagemDeValidacao

                        Return resultadoExecucao
                    End If

                    If aprovado Then
                        If Not AprovarPermissaoDvqValor(usrConfirmou, parcelaDVQ.codigo_empresa,
                                                                       parcelaDVQ.codigo_obra,
                                                                       parcelaDVQ.numero_processo,
                                                                       parcelaDVQ.numero_parcela) Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = MensagemDeValidacao

                            Return resultadoExecucao
                        End If
                    Else
                        If Not DesaprovarPermissaoDvqValor(usrConfirmou, parcelaDVQ.codigo_empresa,
                                                                       parcelaDVQ.codigo_obra,
                                                                       parcelaDVQ.numero_processo,
                                                                       parcelaDVQ.numero_parcela) Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = MensagemDeValidacao

                            Return resultadoExecucao
                        End If
                    End If

                ' The quantity branch has the same shape, plus one extra update after a successful
                ' approval.
                Case "Q"
                    If Not ValidarDvqPorQtde(usrConfirmou, sobreporPermissao, acao, parcelaDVQ) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = MensagemDeValidacao

                        Return resultadoExecucao
                    End If

                    If aprovado Then
                        If Not AprovarPermissaoDvqQtde(usrConfirmou, parcelaDVQ.codigo_empresa,
                                                                    parcelaDVQ.codigo_obra,
                                                                    parcelaDVQ.numero_processo,
                                                                    parcelaDVQ.numero_parcela) Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = MensagemDeValidacao

                            Return resultadoExecucao
                        Else
                            ' Only quantity approval does this update, and only after the
                            ' permission call returned True. Inside this branch acao is always
                            ' "A", so the IIf passes EnumPermissaoUAU.Inclusao. tipo_DocProcesso
                            ' and adiantamento_parcela are read from parcelaDVQ as they stand
                            ' after the earlier calls.
                            AtualizarDVQProcessoPagamentoParaAntecipado(
                                 usrConfirmou,
                                 parcelaDVQ.codigo_empresa,
                                 parcelaDVQ.codigo_obra,
                                 parcelaDVQ.numero_processo,
                                 parcelaDVQ.numero_parcela,
                                 IIf("a".Equals(acao.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao),
                                 parcelaDVQ.tipo_DocProcesso,
                                 parcelaDVQ.adiantamento_parcela
                             )
                        End If
                    Else
                        If Not DesaprovarPermissaoDvqQtde(usrConfirmou, parcelaDVQ.codigo_empresa,
                                                                       parcelaDVQ.codigo_obra,
                                                                       parcelaDVQ.numero_processo,
                                                                       parcelaDVQ.numero_parcela) Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = MensagemDeValidacao

                            Return resultadoExecucao
                        End If
                    End If
            End Select


            ' Reached when every check in the chosen branch passed, or when no branch matched.
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists open parcels (StatusParc_proc 0) from the empresa/obra pairs in empresaObraUsuario. It
    ''' limits them to bank accounts the login may see and to a payment-date range. Optional filters
    ''' cover value bounds, pending value confirmation, departments and the assistant-payment
    ''' selection. Rows are ordered by empresa, obra and process.
    ''' </summary>
    Public Function ConsultarProcessosPagamento(loginUsr As String, empresaObraUsuario As String, periodoInicio As DateTime, periodoFim As DateTime,
                                                mostrarProcessosAssistentePagamento As Boolean, mostrarProcessosPagamentoAAprovar As Boolean,
                                                numeroDepartamento As String, valorInicial As Double, valorFinal As Double) As UAUADODB.Recordset

        Dim strSQL As New System.Text.StringBuilder
        Dim parcelas As New Repositorio.Parc_Proc
        Dim rs As New UAUADODB.Recordset

        Try

            With strSQL

                ' The filtered query becomes a derived table named Dados_Proc, so the final ORDER
                ' BY works on its output columns.
                .AppendLine("SELECT * FROM (SELECT ")
                .AppendLine("Dados_Proc.Empresa_proc , Dados_Proc.Obra_Proc , Dados_Proc.")
                .AppendLine("Num_Proc , NumParc_Proc , ")
                .AppendLine("ChqNome_Proc , ")
                .AppendLine("DtVencParc_Proc , ")
                .AppendLine("DtPagParc_Proc , ")
                ' ValPagar is the parcel value plus additions minus discounts; for example 1000 +
                ' 50 − 20 = 1030.
                .AppendLine("((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) AS ValPagar, ")
                .AppendLine("DocFiscal_Proc , Conf_Proc , ObsPag_Proc , ")
                .AppendLine("Contrato_Proc , Nome_pes AS NomeFornecedor, ")
                .AppendLine("CodDepartamento_ProcPar , Descr_cad , ")
                .AppendLine("VlDocFisc_Proc , UsrConfDt_Proc , ")
                .AppendLine("UsrConfQdade_Proc , UsrConfVl_Proc , ")
                .AppendLine("DataConfDt_Proc , DataConfQdade_Proc , ")
                .AppendLine("DataConfVl_Proc")
                ' The trimmed, quote-doubled empresa/obra text is passed to Fn_ListEmpObr with ','
                ' as its second argument. The function's Empresa and Obra columns drive the join
                ' to Dados_Proc.
                .AppendLine($" FROM Fn_ListEmpObr('{empresaObraUsuario.Trim().Replace("'", "''")}',',') AS EmpObr")
                .AppendLine(" INNER JOIN Dados_Proc ON Dados_Proc.Obra_Proc = EmpObr.Obra AND Dados_Proc.Empresa_proc = EmpObr.Empresa ")
                .AppendLine(" INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc")
                .AppendLine(" LEFT JOIN Pessoas ON Dados_Proc.CodForn_Proc = Pessoas.cod_pes ")
                ' Keeps only obras whose status_obr is at most 1 or equal to 3.
                .AppendLine(" INNER JOIN Obras ON Cod_obr = Parc_Proc.obra_proc AND Empresa_obr = Parc_Proc.Empresa_Proc AND (Obras.status_obr <= 1 Or Obras.status_obr = 3)")
                .AppendLine(" INNER JOIN Empresas ON Empresas.Codigo_emp = Dados_Proc.Empresa_proc ")
                .AppendLine(" LEFT JOIN VincProcVend ON Dados_Proc.Empresa_proc = VincProcVend.EmpresaProc_Vpv AND Dados_Proc.Num_Proc = VincProcVend.Proc_Vpv AND Dados_Proc.Obra_Proc = VincProcVend.ObraProc_Vpv")
                ' The LEFT JOIN keeps processes that have no DadosProcParam row; their department
                ' columns come back NULL.
                .AppendLine(" LEFT JOIN DadosProcParam ON Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar ")
                .AppendLine(" AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar ")
                .AppendLine(" LEFT JOIN Departamentos ON Departamentos.Cod_cad = DadosProcParam.CodDepartamento_ProcPar ")
                ' Only parcels with StatusParc_proc 0 are listed.
                .AppendLine(" WHERE Parc_Proc.StatusParc_proc = 0 ")

                ' GerPermissoes is disposed as soon as its text is built. The returned fragment
                ' goes in unchanged between the status filter and the date range, and the table
                ' and column names passed to it tell it which fields to reference.
                Using gerPermissao As New GerPermissoes()
                    .AppendLine(gerPermissao.PermissaoBancoContaUsuario(loginUsr, "Parc_Proc", "Empresa_Proc", "banContParc_proc", "Conta_Proc", True, True))
                End Using

                ' Both dates drop their time part and are written month-first as MM/dd/yyyy.
                ' BETWEEN includes both ends, so a one-day range finds parcels paid on that day.
                .AppendLine($" AND Parc_Proc.DtPagParc_Proc Between '{Format(periodoInicio.Date, "MM/dd/yyyy")}' And '{Format(periodoFim.Date, "MM/dd/yyyy")}'")

                ' A value of zero or less means no lower bound. This line opens one parenthesis
                ' more than it closes; the extra one is closed further down.
                If valorInicial > 0 Then
                    ' ToString follows the current culture; turning a comma into a point changes
                    ' "1500,75" into the SQL number 1500.75.
                    .AppendLine($" AND (((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) >= {valorInicial.ToString().Replace(",", ".")}")
                End If

                ' A value of zero or less means no upper bound. This condition is balanced on its
                ' own.
                If valorFinal > 0 Then
                    .AppendLine($" AND ((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) <= {valorFinal.ToString().Replace(",", ".")}")
                End If

                ' Closes the group opened for the lower bound. With both bounds the SQL reads AND
                ' ((v >= a AND v <= b)); with only an upper bound no extra parenthesis is written.
                If valorInicial > 0 Then
                    .AppendLine(")")
                End If

                ' Keeps parcels whose Conf_Proc has no V. NOT LIKE on a NULL Conf_Proc yields
                ' unknown in SQL, so those rows are left out as well.
                If mostrarProcessosPagamentoAAprovar Then
                    .AppendLine("AND NOT Conf_Proc LIKE '%V%'")
                End If

                ' Departments arrive as comma-separated text, and each code is quoted as a string:
                ' "3,7" becomes IN ('3','7').
                If Not numeroDepartamento.ToString().Trim().Equals("") Then
                    .AppendLine($"AND CodDepartamento_ProcPar In ('{numeroDepartamento.ToString().Replace("'", "''").Replace(",", "','")}')")
                End If

                ' Keeps processes of two kinds. The first has no quote number, a TipoDoc_Proc
                ' other than 5, 6 or 18, no measurement, and is not listed as a child in procvinc.
                ' The second is a child in procvinc whose parent process has no quote number and a
                ' TipoDoc_Proc other than 5, 6 or 18.
                If mostrarProcessosAssistentePagamento Then
                    .AppendLine(" AND (  (      coalesce(NumCot_proc,0) = 0 ")
                    .AppendLine("                    AND TipoDoc_Proc NOT IN (5,6,18) AND coalesce(CodMed_Proc,0) = 0")
                    .AppendLine("                    AND NOT EXISTS( SELECT procvinc.NumProc_PrVinc  ")
                    .AppendLine("                                      FROM procvinc  where  Dados_Proc.Empresa_proc = procvinc.Empresa_PrVinc  ")
                    .AppendLine("                                      AND Dados_Proc.Obra_Proc = procvinc.Obra_PrVinc ")
                    .AppendLine("                                      AND Dados_Proc.num_proc = procvinc.NumProcvinc_PrVinc) ")
                    .AppendLine("                                   )  ")
                    .AppendLine("                     ")
                    ' The second alternative tests the parent through the alias PAIS, located by
                    ' procvinc's NumProc_PrVinc.
                    .AppendLine("                    OR EXISTS( ")
                    .AppendLine("                                SELECT numproc_prvinc FROM procvinc  where  Dados_Proc.Empresa_proc = procvinc.Empresa_PrVinc  ")
                    .AppendLine("                                   AND Dados_Proc.Obra_Proc = procvinc.Obra_PrVinc ")
                    .AppendLine("                                   AND Dados_Proc.num_proc = procvinc.NumProcvinc_PrVinc ")
                    .AppendLine("                                   AND EXISTS(  ")
                    .AppendLine("                                               SELECT num_proc FROM dados_proc PAIS WHERE  ")
                    .AppendLine("                                               Pais.Empresa_proc = procvinc.Empresa_PrVinc  ")
                    .AppendLine("                                               AND Pais.Obra_Proc = procvinc.Obra_PrVinc ")
                    .AppendLine("                                                AND Pais.num_proc = procvinc.NumProc_PrVinc ")
                    .AppendLine("                                                AND coalesce(Pais.NumCot_proc,0) = 0  ")
                    .AppendLine("                                                AND Pais.TipoDoc_Proc NOT IN (5,6,18)) ")
                    .AppendLine("                             )  ")
                    .AppendLine("               )  ")
                End If

                ' Closes the derived table and sorts by empresa, obra and process number.
                .AppendLine(" ) AS Dados_Proc ORDER BY Dados_Proc.Empresa_Proc, Dados_Proc.Obra_proc, Dados_Proc.Num_Proc")

            End With

            ' The query text is sent with adCmdStoredProc as TipoOrigemBanco, and the recordset
            ' goes straight back to the caller.
            Return parcelas.LoadSqlRecordset(strSQL.ToString(),
                                               TipoOrigemBanco:=UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        Finally
            ' The Finally block only clears local references; the recordset already returned is
            ' unaffected.
            If Not strSQL Is Nothing Then
                strSQL = Nothing
            End If

            If Not parcelas Is Nothing Then
                parcelas = Nothing
            End If
            If Not rs Is Nothing Then
                rs = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated process list into a list of plain integer literals for the SQL IN
    ''' clauses and equality tests above. It throws ArgumentException on the first item that is not
    ''' an integer.
    ''' </summary>
    Private Shared Function FormatarListaNumerosProcesso(processos As String) As String
        Dim lista As New StringBuilder
        ' Nothing counts as an empty string. Splitting "" yields one empty item, which fails to
        ' parse, so null or empty input throws instead of producing IN().
        For Each item As String In If(processos, String.Empty).Split(","c)
            Dim numero As Long
            ' NumberStyles.Integer with the invariant culture allows surrounding spaces and a
            ' leading sign but no separators. So "12, 007" parses, while "12;13" and "1.5" throw.
            If Not Long.TryParse(item.Trim(), Globalization.NumberStyles.Integer,
                                 Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de processos inválida.", NameOf(processos))
            End If
            ' Numbers are written back in the invariant culture, comma-joined, in input order with
            ' duplicates kept: "12, 007, 12" becomes "12,7,12".
            If lista.Length > 0 Then lista.Append(",")
            lista.Append(numero.ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return lista.ToString()
    End Function

End Class
