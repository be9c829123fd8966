' Imports the data-access types used to write payment processes received from XSD-converted input
' into the staging tables (DadosProcIntegracao and its child tables, TributoIntegracao and
' TributoVincProcIntegracao), and to validate them before and after that write.
' ValidarDadosIntegracaoProcesso runs the duplicate and completeness checks over the in-memory
' process. GravarDadosProcIntegracao then saves every table in one transaction, unless the caller
' owns the transaction. Lot-level helpers check convênio links, monthly disbursement totals and
' inconsistent-status processes against rows already staged. A separate spreadsheet check
' validates process type and per-item quantity/value consistency from an ADO Recordset. The only
' instance state is a list of ValidacaoPlanejamento objects that callers fill before grouping or
' counting it.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Namespace ImportaDados
<ComClass()>
Public Class GerIntegrarProcPagamentoImpDados

    ''' <summary>
    ''' Instance state shared by AddListValidacaoPlanejamento, GetListValidacaoPlanejamento,
    ''' AgruparValidacaoPlanejamentoObrasDiferentes and
    ''' RetornarQtdRegistrosListValidacaoPlanejamento; entries must be added before grouping or
    ''' counting, and nothing in this class clears it.
    ''' </summary>
    Private _listValidacaoPlanejamento As List(Of ValidacaoPlanejamento) = New List(Of ValidacaoPlanejamento)

    Public Sub AddListValidacaoPlanejamento(ByVal validacaoPlanejamento As ValidacaoPlanejamento)
        Try
            _listValidacaoPlanejamento.Add(validacaoPlanejamento)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' ToArray returns a new array, so callers can enumerate it while more entries are added to the
    ''' list.
    ''' </summary>
    Public Function GetListValidacaoPlanejamento() As ValidacaoPlanejamento()
        Try
            Return _listValidacaoPlanejamento.ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Merges the approval lists of every stored entry into one new ValidacaoPlanejamento and
    ''' registers the empresa/obra pair taken from the first approval of each entry. Example:
    ''' entries with 3, 0 and 2 approvals yield 5 approvals and two AddEmpresaObra calls.
    ''' </summary>
    Public Function AgruparValidacaoPlanejamentoObrasDiferentes() As ValidacaoPlanejamento
        Dim validacaoPlanejamentoAgrupada As ValidacaoPlanejamento = New ValidacaoPlanejamento()

        Try
            For Each validacaoPlanejamento As ValidacaoPlanejamento In _listValidacaoPlanejamento
                ' Entries with an empty list are skipped, because .First on the next line would
                ' throw for them.
                If validacaoPlanejamento.ListaAprovacaoPlanej.Count <> 0 Then
                    validacaoPlanejamentoAgrupada.ListaAprovacaoPlanej.AddRange(validacaoPlanejamento.ListaAprovacaoPlanej)
                    validacaoPlanejamentoAgrupada.AddEmpresaObra(validacaoPlanejamento.ListaAprovacaoPlanej.First.EmpresaPl, validacaoPlanejamento.ListaAprovacaoPlanej.First.ObraPl)
                End If
            Next

            Return validacaoPlanejamentoAgrupada
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts only entries that carry at least one approval, matching the entries that the grouping
    ''' method would merge.
    ''' </summary>
    Public Function RetornarQtdRegistrosListValidacaoPlanejamento() As Integer
        Try
            Return _listValidacaoPlanejamento.Where(Function(x) x.ListaAprovacaoPlanej.Count > 0).Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes every table of one converted process in a fixed order and returns a log instead of
    ''' throwing. When gerenciaTransacaoExternamente is True, no transaction is started, committed
    ''' or rolled back here, so the caller must wrap the call in its own transaction.
    ''' </summary>
    Function GravarDadosProcIntegracao(ByVal processo As ConverteXSDparaProcessoPagamento, Optional ByVal gerenciaTransacaoExternamente As Boolean = False) As LogProcPagamentoXSD
        Dim dadosProcIntegracao As DadosProcIntegracao = New DadosProcIntegracao
        Dim dadosProcParamIntegracao As DadosProcParamIntegracao = New DadosProcParamIntegracao
        Dim acrescDescProcIntegracao As AcrescDescProcIntegracao = New AcrescDescProcIntegracao
        Dim parcProcIntegracao As ParcProcIntegracao = New ParcProcIntegracao
        Dim itensProcIntegracao As ItensProcIntegracao = New ItensProcIntegracao
        Dim itemProcSiIntegracao As ItemProcSiIntegracao = New ItemProcSiIntegracao
        Dim tributosIntegracao As TributoIntegracao = New TributoIntegracao
        Dim tributosVinculadosIntegracao As TributoVincProcIntegracao = New TributoVincProcIntegracao
        Dim trans As TransactionMgr = Nothing
        Dim log As LogProcPagamentoXSD = New LogProcPagamentoXSD
        Dim mensagem As StringBuilder = New StringBuilder

        Try
            log.data_importacao = DateTime.Now
            log.sucesso = False

            ' The message collects one line per process and one per tribute; it becomes
            ' log.mensagem only on success.
            mensagem.Clear()
            mensagem.AppendLine("Dados do Processo de integracao")
            ' Takes the thread's transaction manager, so every Save below joins the same
            ' transaction and a failure in any table rolls back all of them.
            If Not gerenciaTransacaoExternamente Then
                trans = TransactionMgr.ThreadTransactionMgr()
                trans.BeginTransaction()
            End If

            processo.RetornarListaObjetoDadosProcIntegracao().ForEach(Sub(infoDadosProc As DadosProcIntegracaoInfo)
                                                                          ' A null TipoDoc_Proc is read as 0, and
                                                                          ' RetornarTipoDocumentoProcesso turns 0 into 1; any
                                                                          ' other value, such as 6, is kept unchanged.
                                                                          infoDadosProc.TipoDoc_Proc = RetornarTipoDocumentoProcesso(If(infoDadosProc.IsColumnNull(infoDadosProc.ColumnNames.TipoDoc_Proc), 0, infoDadosProc.TipoDoc_Proc))
                                                                          dadosProcIntegracao.AddNew(infoDadosProc)
                                                                          mensagem.AppendFormat("Processo:Empresa:{0} - NumProc:{1} - Obra:{2} - Lote:{3}", infoDadosProc.Empresa_Proc, infoDadosProc.Num_Proc, infoDadosProc.Obra_Proc, infoDadosProc.LoteRegistros_Proc)
                                                                          mensagem.AppendLine("")
                                                                      End Sub)

            ' Save runs only when rows were added, so an empty list in the process writes nothing
            ' for that table.
            If dadosProcIntegracao.RowCount > 0 Then
                dadosProcIntegracao.Save()
            End If

            ' The child tables follow the process header in this order: parameters,
            ' additions/discounts, parcels, items and SI items. The tributes and their links come
            ' after them.
            processo.RetornarListaObjetoDadosProcParamIntegracao().ForEach(Sub(infoDadosProcParam As DadosProcParamIntegracaoInfo)
                                                                               dadosProcParamIntegracao.AddNew(infoDadosProcParam)
                                                                           End Sub)
            If dadosProcParamIntegracao.RowCount > 0 Then
                dadosProcParamIntegracao.Save()
            End If

            processo.RetornarListaObjetoAcresDescProcIntegracao().ForEach(Sub(infoAcresDesc As AcrescDescProcIntegracaoInfo)
                                                                              acrescDescProcIntegracao.AddNew(infoAcresDesc)
                                                                          End Sub)
            If acrescDescProcIntegracao.RowCount > 0 Then
                acrescDescProcIntegracao.Save()
            End If

            processo.RetornarListaObjetoParcProcIntegracao().ForEach(Sub(infoParcProc As ParcProcIntegracaoInfo)
                                                                         parcProcIntegracao.AddNew(infoParcProc)
                                                                     End Sub)
            If parcProcIntegracao.RowCount > 0 Then
                parcProcIntegracao.Save()
            End If

            processo.RetornarListaObjetoItensProcIntegracao().ForEach(Sub(infoItensProc As ItensProcIntegracaoInfo)
                                                                          itensProcIntegracao.AddNew(infoItensProc)
                                                                      End Sub)
            If itensProcIntegracao.RowCount > 0 Then
                itensProcIntegracao.Save()
            End If

            processo.RetornarListaObjetoItemProcSiIntegracao().ForEach(Sub(infoItemProcSI As ItemProcSiIntegracaoInfo)
                                                                           itemProcSiIntegracao.AddNew(infoItemProcSI)
                                                                       End Sub)
            If itemProcSiIntegracao.RowCount > 0 Then
                itemProcSiIntegracao.Save()
            End If

            ' Tributes are logged with empresa, number and type, the same key that
            ' ValidarTributoIntegracao uses to detect duplicates.
            mensagem.AppendLine("Dados para Integração de Tributos:")
            processo.RetornarListaObjetoTributoIntegracao().ForEach(Sub(infoTributo As TributoIntegracaoInfo)
                                                                        tributosIntegracao.AddNew(infoTributo)
                                                                        mensagem.AppendFormat("Tributo: Empresa:{0} - Número Tributo:{1} - Tipo Tributo:{2}", infoTributo.Empresa_tri, infoTributo.Num_tri, infoTributo.Tipo_tri)
                                                                        mensagem.AppendLine("")
                                                                    End Sub)
            If tributosIntegracao.RowCount > 0 Then
                tributosIntegracao.Save()
            End If
            processo.RetornarListaObjetoTributoVincIntegracao().ForEach(Sub(infoTributoVinc As TributoVincProcIntegracaoInfo)
                                                                            tributosVinculadosIntegracao.AddNew(infoTributoVinc)
                                                                        End Sub)
            If tributosVinculadosIntegracao.RowCount > 0 Then
                tributosVinculadosIntegracao.Save()
            End If

            ' Success is set only after the last Save, so any exception above leaves sucesso
            ' False.
            log.sucesso = True
            log.mensagem = mensagem.ToString()

            ' Commit happens before returning; when the transaction is external, committing is
            ' left to the caller.
            If Not gerenciaTransacaoExternamente Then trans.CommitTransaction()
            Return log
        Catch ex As Exception
            If Not gerenciaTransacaoExternamente Then trans.RollbackTransaction()
            log.sucesso = False
            log.mensagem = ex.Message
            Return log
        End Try
    End Function

#Region "Validação Processo"
    ''' <summary>
    ''' Runs the process checks first and the tribute checks only when those pass. It returns
    ''' whichever log ran last, so tribute errors are never reported alongside process errors.
    ''' </summary>
    Function ValidarDadosIntegracaoProcesso(ByVal processo As ConverteXSDparaProcessoPagamento) As LogProcPagamentoXSD
        Dim log As LogProcPagamentoXSD = New LogProcPagamentoXSD

        Try
            log = ValidarDadosProcesso(processo)

            If Not log.sucesso Then Return log

            log = ValidarDadosTributos(processo)

            Return log
        Catch ex As Exception
            log.mensagem = ex.Message
            Return log
        End Try
    End Function

    ''' <summary>
    ''' Accumulates every problem for every process into one text instead of stopping at the first
    ''' error. Success is False exactly when that text is not blank after trimming.
    ''' </summary>
    Private Function ValidarDadosProcesso(processo As ConverteXSDparaProcessoPagamento) As LogProcPagamentoXSD
        Dim logErro As LogProcPagamentoXSD = New LogProcPagamentoXSD
        Dim strErro As StringBuilder = New StringBuilder

        Dim listDadosProcParamIntegracao As List(Of DadosProcParamIntegracaoInfo) = New List(Of DadosProcParamIntegracaoInfo)
        Dim listParcProcIntegracao As List(Of ParcProcIntegracaoInfo) = New List(Of ParcProcIntegracaoInfo)
        Dim listItensProcIntegracao As List(Of ItensProcIntegracaoInfo) = New List(Of ItensProcIntegracaoInfo)
        Dim listItemProcSiIntegracao As List(Of ItemProcSiIntegracaoInfo) = New List(Of ItemProcSiIntegracaoInfo)

        Try
            logErro.data_importacao = DateTime.Now
            logErro.sucesso = True

            ' Each process is checked against the database for duplicates, and against the
            ' in-memory child lists for presence, matched on empresa, obra and process number.
            For Each infoProc As DadosProcIntegracaoInfo In processo.RetornarListaObjetoDadosProcIntegracao()
                If Not ValidarDadosProcIntegracao(infoProc.Empresa_Proc, infoProc.Obra_Proc, infoProc.Num_Proc) Then
                    strErro.AppendLine(String.Format("O processo <{0}> da empresa <{1}> e obra <{2}> já existe no UAU.", infoProc.Num_Proc, infoProc.Empresa_Proc, infoProc.Obra_Proc))
                End If
                ' A lot is rejected when it already has a staged process whose StatusRegistro_Proc
                ' is not 0.
                If Not ValidarDadosRegistroLote(infoProc.LoteRegistros_Proc) Then
                    strErro.AppendLine(String.Format("O lote {0} já está cadastrado com um status diferente de criado.", infoProc.LoteRegistros_Proc))
                End If
                ' Once any error text exists, a blank line is added here and after each later
                ' group, keeping each process's messages in a separate block. Earlier processes'
                ' errors also trigger it.
                If Not String.IsNullOrEmpty(strErro.ToString.Trim) Then strErro.AppendLine()
                ' A zero type passes as if it were 1, because ValidarTipoDocumentoProcesso maps it
                ' through RetornarTipoDocumentoProcesso.
                If Not ValidarTipoDocumentoProcesso(infoProc.TipoDoc_Proc) Then
                    strErro.AppendLine(String.Format("O processo <{0}> da empresa <{1}> e obra <{2}> deve ter o campo <TipoProcesso> preenchido com 1 - Processo de pagamento ou 6 - Folha.", infoProc.Num_Proc, infoProc.Empresa_Proc, infoProc.Obra_Proc))
                End If

                ' Parameters are mandatory: a process without a matching parameter row gets an
                ' error, and one with such a row gets an error if that parameter is already
                ' staged.
                listDadosProcParamIntegracao = processo.RetornarListaObjetoDadosProcParamIntegracao.FindAll(Function(x) x.Empresa_ProcPar = infoProc.Empresa_Proc And x.Obra_procpar = infoProc.Obra_Proc And x.NumProc_ProcPar = infoProc.Num_Proc)

                If listDadosProcParamIntegracao.Count > 0 Then
                    If Not ValidarDadosProcParamIntegracao(infoProc.Empresa_Proc, infoProc.Obra_Proc, infoProc.Num_Proc) Then
                        strErro.AppendLine(String.Format("O parâmetro do processo <{0}> da empresa <{1}> e obra <{2}> já existe no UAU.", infoProc.Num_Proc, infoProc.Empresa_Proc, infoProc.Obra_Proc))
                    End If
                Else
                    strErro.AppendLine(String.Format("Não existe parâmetro definido para o processo <{0}> da empresa <{1}> e obra <{2}>.", infoProc.Num_Proc, infoProc.Empresa_Proc, infoProc.Obra_Proc))
                End If
                If Not String.IsNullOrEmpty(strErro.ToString.Trim) Then strErro.AppendLine()

                ' Parcels are required too, and each one is checked for duplicates on empresa,
                ' obra, process and parcel number.
                listParcProcIntegracao = processo.RetornarListaObjetoParcProcIntegracao.FindAll(Function(x) x.Empresa_Proc = infoProc.Empresa_Proc And x.Obra_Proc = infoProc.Obra_Proc And x.Num_Proc = infoProc.Num_Proc)

                If listParcProcIntegracao.Count > 0 Then
                    For Each infoParc As ParcProcIntegracaoInfo In listParcProcIntegracao
                        If Not ValidarParcProcIntegracao(infoParc.Empresa_Proc, infoParc.Obra_Proc, infoParc.Num_Proc, infoParc.NumParc_Proc) Then
                            strErro.AppendLine(String.Format("A parcela <{0}> do processo <{1}> da empresa <{2}> e obra <{3}> já existe no UAU.", infoParc.NumParc_Proc, infoParc.Num_Proc, infoParc.Empresa_Proc, infoParc.Obra_Proc))
                        End If
                    Next
                Else
                    strErro.AppendLine(String.Format("Não existem parcelas definidas para o processo <{0}> da empresa <{1}> e obra <{2}>.", infoProc.Num_Proc, infoProc.Empresa_Proc, infoProc.Obra_Proc))
                End If
                If Not String.IsNullOrEmpty(strErro.ToString.Trim) Then strErro.AppendLine()

                ' Items are matched by insumo code within the process; an empty item list is an
                ' error.
                listItensProcIntegracao = processo.RetornarListaObjetoItensProcIntegracao.FindAll(Function(x) x.Empresa_item = infoProc.Empresa_Proc And x.ObraProc_item = infoProc.Obra_Proc And x.NumProc_item = infoProc.Num_Proc)

                If listItensProcIntegracao.Count > 0 Then
                    For Each infoItem As ItensProcIntegracaoInfo In listItensProcIntegracao
                        If Not ValidarItensProcIntegracao(infoItem.Empresa_item, infoItem.ObraProc_item, infoItem.NumProc_item, infoItem.CodInsProc_item) Then
                            strErro.AppendLine(String.Format("O item <{0}> do processo <{1}> da empresa <{2}> e obra <{3}> já existe no UAU.", infoItem.CodInsProc_item, infoItem.NumProc_item, infoItem.Empresa_item, infoItem.ObraProc_item))
                        End If
                    Next
                Else
                    strErro.AppendLine(String.Format("Não existem itens definidos para o processo <{0}> da empresa <{1}> e obra <{2}>.", infoProc.Num_Proc, infoProc.Empresa_Proc, infoProc.Obra_Proc))
                End If
                If Not String.IsNullOrEmpty(strErro.ToString.Trim) Then strErro.AppendLine()

                ' SI rows are compared on ten columns, including the planning month, so two SI
                ' rows differing in any one of them are distinct.
                listItemProcSiIntegracao = processo.RetornarListaObjetoItemProcSiIntegracao.FindAll(Function(x) x.Empresa_itsi = infoProc.Empresa_Proc And x.Obra_itsi = infoProc.Obra_Proc And x.NumProc_itsi = infoProc.Num_Proc)

                If listItemProcSiIntegracao.Count > 0 Then
                    For Each infoItemSi As ItemProcSiIntegracaoInfo In listItemProcSiIntegracao
                        If Not ValidarItemProcSiIntegracao(infoItemSi.Empresa_itsi, infoItemSi.Obra_itsi, infoItemSi.NumProc_itsi, infoItemSi.InsumoProc_itsi, infoItemSi.Item_itsi, infoItemSi.Prod_itsi,
                                                infoItemSi.Contrato_itsi, infoItemSi.Serv_itsi, infoItemSi.InsumoPL_itsi, infoItemSi.PLMes_itsi) Then
                            strErro.AppendLine(String.Format("O item <{0}> do processo <{1}> da empresa <{2}> e obra <{3}> já existe no UAU.", infoItemSi.InsumoProc_itsi, infoItemSi.NumProc_itsi, infoItemSi.Empresa_itsi, infoItemSi.Obra_itsi))
                        End If
                    Next
                Else
                    strErro.AppendLine(String.Format("Não existem si's definidas para os itens do processo <{0}> da empresa <{1}> e obra <{2}>.", infoProc.Num_Proc, infoProc.Empresa_Proc, infoProc.Obra_Proc))
                End If
            Next

            ' Both branches return the same object; only mensagem and sucesso differ between them.
            If Not String.IsNullOrEmpty(strErro.ToString.Trim) Then
                logErro.mensagem = strErro.ToString
                logErro.sucesso = False

                Return logErro
            End If

            Return logErro
        Catch ex As Exception
            logErro.mensagem = ex.Message
            logErro.sucesso = False
            Return logErro
        End Try
    End Function
#End Region

#Region "Validação Tributo"
    ''' <summary>
    ''' Mirrors ValidarDadosProcesso for tributes: each tribute must not already be staged, and it
    ''' must have at least one linked row, with each link not yet staged.
    ''' </summary>
    Private Function ValidarDadosTributos(processo As ConverteXSDparaProcessoPagamento) As LogProcPagamentoXSD
        Dim logErro As LogProcPagamentoXSD = New LogProcPagamentoXSD
        Dim strErro As StringBuilder = New StringBuilder
        Dim listTributoVinc As List(Of TributoVincProcIntegracaoInfo) = New List(Of TributoVincProcIntegracaoInfo)
        Try
            logErro.data_importacao = DateTime.Now
            logErro.sucesso = True

            For Each infoTri As TributoIntegracaoInfo In processo.RetornarListaObjetoTributoIntegracao()
                If Not ValidarTributoIntegracao(infoTri.Empresa_tri, infoTri.Num_tri, infoTri.Tipo_tri) Then
                    strErro.AppendLine(String.Format("O tributo <{0}> do tipo <{1}> da empresa <{2}> já existe no UAU.", infoTri.Num_tri, infoTri.Tipo_tri, infoTri.Empresa_tri))
                End If
                If Not String.IsNullOrEmpty(strErro.ToString.Trim) Then strErro.AppendLine()

                ' Links are matched to their tribute by empresa, tribute number and tribute type.
                listTributoVinc = processo.RetornarListaObjetoTributoVincIntegracao.FindAll(Function(x) x.Empresa_tvp = infoTri.Empresa_tri And x.NumTri_tvp = infoTri.Num_tri And x.TipoTri_tvp = infoTri.Tipo_tri)

                If listTributoVinc.Count > 0 Then
                    For Each infoTriVinc As TributoVincProcIntegracaoInfo In listTributoVinc
                        If Not ValidarTributoVincProcIntegracao(infoTriVinc.Empresa_tvp, infoTriVinc.NumTri_tvp, infoTriVinc.TipoTri_tvp, infoTriVinc.ObraProc_tvp, infoTriVinc.NumProc_tvp, infoTriVinc.NumParcProc_tvp) Then
                            strErro.AppendLine(String.Format("O tributo vinculado <{0}> do tipo <{1}> da empresa <{2}> já existe no UAU.", infoTriVinc.NumTri_tvp, infoTriVinc.TipoTri_tvp, infoTriVinc.Empresa_tvp))
                        End If
                    Next
                Else
                    strErro.AppendLine(String.Format("Não existe tributo vinculado definido para o tributo <{0}> do tipo <{1}> da empresa <{2}>.", infoTri.Num_tri, infoTri.Tipo_tri, infoTri.Empresa_tri))
                End If
            Next

            If Not String.IsNullOrEmpty(strErro.ToString.Trim) Then
                logErro.mensagem = strErro.ToString
                logErro.sucesso = False

                Return logErro
            End If

            Return logErro
        Catch ex As Exception
            logErro.mensagem = ex.Message
            logErro.sucesso = False
            Return logErro
        End Try
    End Function

    ''' <summary>
    ''' Returns True when no staged tribute has this empresa, number and type, and False when one
    ''' already exists. Exceptions propagate to the caller.
    ''' </summary>
    Public Function ValidarTributoIntegracao(ByVal empresa As Short, ByVal numTributo As Integer, ByVal tipo As Integer) As Boolean
        Dim tributoIntegracao As TributoIntegracao = New TributoIntegracao

        Try
            Dim retorno As Boolean = True

            tributoIntegracao.loadDefaultView($" SELECT * FROM TributoIntegracao WHERE Empresa_tri = {empresa} AND Num_tri = {numTributo} AND Tipo_tri = {tipo} ")

            If tributoIntegracao.RowCount > 0 Then
                retorno = False
            End If

            Return retorno
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Same rule as ValidarTributoIntegracao, extended with obra, process and parcel, so one
    ''' tribute may link to several parcels. The obra text has each single quote doubled before it
    ''' is placed in the SQL literal.
    ''' </summary>
    Public Function ValidarTributoVincProcIntegracao(ByVal empresa As Short, ByVal numTributo As Integer, ByVal tipo As Integer, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer) As Boolean
        Dim tributoVinc As TributoVincProcIntegracao = New TributoVincProcIntegracao

        Try
            Dim retorno As Boolean = True

            tributoVinc.loadDefaultView($" SELECT * FROM TributoVincProcIntegracao
                                           WHERE  Empresa_tvp = {empresa}
                                           AND NumTri_tvp = {numTributo}
                                           AND TipoTri_tvp = {tipo}
                                           AND ObraProc_tvp = '{Replace(obra, "'", "''")}'
                                           AND NumProc_tvp = {processo}
                                           AND NumParcProc_tvp = {parcela} ")

            If tributoVinc.RowCount > 0 Then
                retorno = False
            End If

            Return retorno
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' True when ConsultarDadosProcIntegracao finds no staged process with this empresa, obra and
    ''' number.
    ''' </summary>
    Public Function ValidarDadosProcIntegracao(ByVal empresa As Short, obra As String, numProcesso As Integer) As Boolean
        Dim dadosProcIntegracao As DadosProcIntegracao = New DadosProcIntegracao

        Try
            Dim retorno As Boolean = True

            If ConsultarDadosProcIntegracao(empresa, obra, numProcesso).RowCount > 0 Then retorno = False

            Return retorno
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' True when the lot has no staged process with a status other than 0. Unlike the sibling
    ''' checks, it has no Try block.
    ''' </summary>
    Public Function ValidarDadosRegistroLote(lote As String) As Boolean
        Dim retorno As Boolean = True

        If ConsultarDadosRegistroLote(lote).RowCount > 0 Then retorno = False

        Return retorno
    End Function

    ''' <summary>
    ''' True when no parameter row exists for this process; the obra text is quote-doubled before
    ''' being placed in the SQL literal.
    ''' </summary>
    Public Function ValidarDadosProcParamIntegracao(ByVal empresa As Short, obra As String, numProcesso As Integer) As Boolean
        Dim dadosProcParamIntegracao As DadosProcParamIntegracao = New DadosProcParamIntegracao

        Try
            Dim retorno As Boolean = True

            dadosProcParamIntegracao.loadDefaultView($" SELECT * FROM DadosProcParamIntegracao WHERE Empresa_ProcPar = {empresa} AND Obra_procpar = '{Replace(obra, "'", "''")}' AND NumProc_ProcPar = {numProcesso} ")

            If dadosProcParamIntegracao.RowCount > 0 Then
                retorno = False
            End If

            Return retorno
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' True when this parcel number is not yet staged for the process.
    ''' </summary>
    Public Function ValidarParcProcIntegracao(ByVal empresa As Short, obra As String, numProcesso As Integer, parcela As Integer) As Boolean
        Dim parcProcIntegracao As ParcProcIntegracao = New ParcProcIntegracao

        Try
            Dim retorno As Boolean = True

            parcProcIntegracao.loadDefaultView($" SELECT * FROM ParcProcIntegracao WHERE Empresa_Proc = {empresa} AND Obra_Proc = '{Replace(obra, "'", "''")}' AND Num_Proc = {numProcesso} AND NumParc_Proc = {parcela} ")

            If parcProcIntegracao.RowCount > 0 Then
                retorno = False
            End If

            Return retorno
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' True when the insumo code is not yet staged as an item of the process; both string values
    ''' are quote-doubled.
    ''' </summary>
    Public Function ValidarItensProcIntegracao(ByVal empresa As Short, obra As String, processo As Integer, ByVal insumo As String) As Boolean
        Dim itensProcIntegracao As ItensProcIntegracao = New ItensProcIntegracao

        Try
            Dim retorno As Boolean = True

            itensProcIntegracao.loadDefaultView($" SELECT * FROM ItensProcIntegracao WHERE Empresa_item = {empresa} AND ObraProc_item = '{Replace(obra, "'", "''")}' AND NumProc_item = {processo} AND CodInsProc_item = '{Replace(insumo, "'", "''")}' ")

            If itensProcIntegracao.RowCount > 0 Then
                retorno = False
            End If

            Return retorno
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' True when no staged SI row matches all ten values. plmes is parsed with Date.Parse under the
    ''' current culture and written as MM/dd/yyyy, so text that does not parse raises a
    ''' FormatException, which is rethrown.
    ''' </summary>
    Public Function ValidarItemProcSiIntegracao(ByVal empresa As Short, obra As String, processo As Integer, ByVal insumo As String, item As String, produto As Integer, contrato As Integer, servico As String,
                                                insumoPl As String, plmes As String) As Boolean
        Dim itemProcSiIntegracao As ItemProcSiIntegracao = New ItemProcSiIntegracao

        Try
            Dim retorno = True

            itemProcSiIntegracao.loadDefaultView($" SELECT *
                                            FROM   ItemProcSiIntegracao
                                            WHERE  Empresa_itsi            = {empresa}
                                                   AND Obra_itsi           = '{Replace(obra, "'", "''")}'
                                                   AND NumProc_itsi        = {processo}
                                                   AND InsumoProc_itsi     = '{Replace(insumo, "'", "''")}'
                                                   AND Item_itsi           = '{Replace(item, "'", "''")}'
                                                   AND Prod_itsi           = {produto}
                                                   AND Contrato_itsi       = {contrato}
                                                   AND Serv_itsi           = '{Replace(servico, "'", "''")}'
                                                   AND InsumoPL_itsi	   = '{Replace(insumoPl, "'", "''")}'
                                                   AND PLMes_itsi          = '{ Date.Parse(plmes).ToString("MM/dd/yyyy")}' ")

            If itemProcSiIntegracao.RowCount > 0 Then
                retorno = False
            End If

            Return retorno
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
#Region "Validação de Convênio"
    ''' <summary>
    ''' Loads only the parcels of one process that carry a convênio. ISNULL turns a missing bank
    ''' into 0 and a missing account into an empty string, which is what
    ''' ValidarConvenioIntegracaoProcesso tests for.
    ''' </summary>
    Function ConsultarConvenioParcProcIntegracaoPorProcesso(empresa As Short, obra As String, processo As Integer) As ParcProcIntegracao
        Dim pProcIntegracao As ParcProcIntegracao = New ParcProcIntegracao

        Try
            pProcIntegracao.loadDefaultView($" SELECT Empresa_Proc, Num_Proc, Obra_Proc, NumParc_Proc, ISNULL(Banco_Proc, 0) AS Banco_Proc, ISNULL(Conta_Proc, '') AS Conta_Proc, ConvenioConta_Proc FROM ParcProcIntegracao
                                            WHERE Empresa_proc = {empresa}
                                            AND Obra_proc = '{Replace(obra, "'", "''")}'
                                            AND Num_proc = {processo}
                                            AND ConvenioConta_Proc IS NOT NULL ")

            Return pProcIntegracao
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' The joins require the convênio to belong to the same empresa, bank, account and agency as a
    ''' registered current account, and AtivoInat_cnv = 0 filters the convênio rows.
    ''' </summary>
    Function ValidarVinculoBancoContaConvenio(empresa As Short, banco As Integer, conta As String, convenio As String) As Boolean
        Dim retorno As Boolean
        Dim convenioEntity As Convenio = New Convenio

        Try
            convenioEntity.loadDefaultView($" SELECT Convenio.* FROM Bancos
                                            INNER JOIN CCorrente
                                                ON CCorrente.Numero_banco = Bancos.Numero_banco
                                            INNER JOIN Convenio
                                                ON Convenio.Empresa_cnv = CCorrente.Empresa_banco
                                                AND Convenio.Banco_cnv = CCorrente.Numero_banco
                                                AND Convenio.Conta_cnv = CCorrente.Conta_banco
                                                AND Convenio.Agencia_cnv = CCorrente.Agencia_banco
                                            WHERE CCorrente.Empresa_banco = {empresa}
                                            AND Bancos.Numero_banco = {banco}
                                            AND CCorrente.Conta_banco = '{Replace(conta, "'", "''")}'
                                            AND Convenio.Convenio_cnv = '{Replace(convenio, "'", "''")}'
                                            AND AtivoInat_cnv = 0 ")

            ' retorno is never set to False explicitly; it keeps the Boolean default False when no
            ' row matches.
            If convenioEntity.RowCount > 0 Then
                retorno = True
            End If

            Return retorno
        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    ''' <summary>
    ''' Checks every convênio-bearing parcel of a staged process and collects one message per
    ''' problem. Sucesso is derived at the end from whether any message was added.
    ''' </summary>
    Function ValidarConvenioIntegracaoProcesso(empresa As Short, obra As String, processo As Integer) As ResultadoExecucao
        Dim log As ResultadoExecucao = New ResultadoExecucao
        Dim erros As StringBuilder = New StringBuilder
        Dim parcProcIntegracao As ParcProcIntegracao = New ParcProcIntegracao

        Dim listParcProc As List(Of ParcProcIntegracaoInfo) = New List(Of ParcProcIntegracaoInfo)

        Try
            parcProcIntegracao = ConsultarConvenioParcProcIntegracaoPorProcesso(empresa, obra, processo)

            If parcProcIntegracao.RowCount > 0 Then

                listParcProc = parcProcIntegracao.GetToList(Of ParcProcIntegracaoInfo)()

                For Each parc In listParcProc
                    ' A parcel needs both a bank above 0 and a non-empty account before the link
                    ' can be checked; otherwise it gets the missing-bank-or-account message
                    ' instead.
                    If parc.Banco_Proc > 0 And Not String.IsNullOrEmpty(parc.Conta_Proc) Then

                        If Not ValidarVinculoBancoContaConvenio(parc.Empresa_Proc, parc.Banco_Proc, parc.Conta_Proc, parc.ConvenioConta_Proc) Then
                            log.AddMensagem($"O convênio informado na parcela {parc.NumParc_Proc} do processo {parc.Num_Proc} não possui vínculo com banco {parc.Banco_Proc} e conta {parc.Conta_Proc}.")
                        End If
                    Else
                        log.AddMensagem($"O banco ou a conta não foi informado para o convênio {parc.ConvenioConta_Proc} da parcela {parc.NumParc_Proc} do processo {parc.Num_Proc}.")
                    End If
                Next
            End If

            ' With no convênio parcels at all, Mensagem stays empty, so Sucesso is True.
            log.Sucesso = log.Mensagem.Equals(String.Empty)

            Return log
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Returns the loaded entity rather than a Boolean, so callers can test RowCount or read the
    ''' rows.
    ''' </summary>
    Function ConsultarDadosProcIntegracao(empresa As Short, obra As String, processo As Integer) As DadosProcIntegracao
        Dim dadosProcIntegracao As DadosProcIntegracao = New DadosProcIntegracao

        Try
            dadosProcIntegracao.loadDefaultView($" SELECT * FROM DadosProcIntegracao WHERE Empresa_proc = {empresa} AND Obra_proc = '{Replace(obra, "'", "''")}' AND Num_proc = {processo} ")

            Return dadosProcIntegracao
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the entity's Where parameters instead of SQL text: LoteRegistros_Proc equals lote and
    ''' StatusRegistro_Proc is not 0, combined with AND.
    ''' </summary>
    Function ConsultarDadosRegistroLote(ByVal lote As String) As DadosProcIntegracao
        Dim dadosProcIntegracao As DadosProcIntegracao = New DadosProcIntegracao

        dadosProcIntegracao.Where.LoteRegistros_Proc.Value = lote
        dadosProcIntegracao.Where.StatusRegistro_Proc.Operator = WhereParameter.Operand.NotEqual
        dadosProcIntegracao.Where.StatusRegistro_Proc.Value = 0
        dadosProcIntegracao.Query.Load("AND")

        Return dadosProcIntegracao
    End Function

    ''' <summary>
    ''' Reports Sucesso False with a question text when any listed lot has a process in status 2.
    ''' The lot list passes through MontarListaLotes, so a non-numeric lot throws ArgumentException.
    ''' </summary>
    Public Function VerificarProcessosDoLoteImportado(ByVal strLotes As String) As ResultadoExecucao
        Dim dados As New ResultadoExecucao
        Dim dadosProcIntegracao As New DadosProcIntegracao

        Try
            dados.Sucesso = True
            dadosProcIntegracao.loadDefaultView($"SELECT StatusRegistro_Proc FROM DadosProcIntegracao WHERE LoteRegistros_proc IN ({MontarListaLotes(strLotes)}) AND StatusRegistro_Proc = 2 ")

            If dadosProcIntegracao.RowCount > 0 Then
                dados.Sucesso = False
                dados.Mensagem = "Foi identificado que existem processos com status 2 (Processo com inconsistência) em lote(s) informado(s). Deseja importá-lo(s)?"
            End If

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Resets status 2 processes in the listed lots to status 0 and empties their LogErros_Proc.
    ''' This is the same row set that VerificarProcessosDoLoteImportado detects.
    ''' </summary>
    Public Function AtualizarProcessosInconsistentesPorLotes(ByVal strlotes As String) As ResultadoExecucao
        Dim dados As ResultadoExecucao
        Dim comand As ComandosSQLNoQuery

        comand = New ComandosSQLNoQuery
        Try
            comand.AdicionarComando($"UPDATE DadosProcIntegracao SET StatusRegistro_Proc = 0 , LogErros_Proc = '' WHERE LoteRegistros_proc IN ({MontarListaLotes(strlotes)}) AND StatusRegistro_Proc = 2")
            dados = comand.ExecutarComandos("DadosProcIntegracao")

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated lot list into a numeric IN list. Example: "'12', 7 ,," becomes
    ''' "12,7", and "'007'" becomes "7". Any non-empty piece that is not an integer throws
    ''' ArgumentException.
    ''' </summary>
    Private Function MontarListaLotes(ByVal strLotes As String) As String
        Dim lotes As List(Of String) = New List(Of String)

        For Each parte As String In strLotes.Split(","c)
            Dim valor As String = parte.Trim().Trim("'"c).Trim()
            Dim numero As Long

            ' Empty pieces from doubled or trailing commas are ignored, so an input with no
            ' numbers yields an empty string.
            If valor = "" Then Continue For
            If Not Long.TryParse(valor, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException($"Lote inválido: {valor}", NameOf(strLotes))
            End If
            ' Only the re-formatted Long reaches the SQL, never the raw piece.
            lotes.Add(numero.ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", lotes)
    End Function

    ''' <summary>
    ''' Sums the lot's parcel values per month and asks GerDesembolso whether each monthly total
    ''' fits the obra's disbursement. With jaImportado the amount sent is zero and only processes
    ''' with a NumProcUau_Proc are read. The errors from all months are merged into one message.
    ''' </summary>
    Public Function ValidarDesembolsoIntegracaoProcessosPorLote(empresa As Integer, obra As String, numLote As Integer, jaImportado As Boolean) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao
        Dim desembolso As GerDesembolso = New GerDesembolso
        Dim classIntegracaoProcesso As GerIntegrarProcPagamentoImpDados = New GerIntegrarProcPagamentoImpDados
        Dim tabParcPlanamento As Recordset
        Dim dicTotalDesembolsoPorParcela As Dictionary(Of DateTime, Decimal) = New Dictionary(Of DateTime, Decimal)
        Dim gerVencimento As GerTipoVencimento = New GerTipoVencimento
        Dim dataValidade As DateTime
        Dim msgErro As String = String.Empty

        Try
            resultado.Sucesso = True
            tabParcPlanamento = ConsultarTotaisParcelasIntegracaoPorLote(empresa, obra, numLote, jaImportado)

            While Not tabParcPlanamento.EOF
                ' Each payment date is first moved by RetornaDataUtil with NAO_UTILIZA for this
                ' empresa and obra, before the month is taken.
                dataValidade = gerVencimento.RetornaDataUtil(CDate(tabParcPlanamento.Fields("DtPagParc_proc").Value), EnumGerTipoVencimento.TIPO_VENCIMENTO.NAO_UTILIZA, empresa, obra)

                ' Truncating to day 1 groups payment dates by month. Example: two dates in the
                ' same month with 100 and 50 give one key whose total is 150.
                dataValidade = New DateTime(dataValidade.Year, dataValidade.Month, 1)


                If dicTotalDesembolsoPorParcela.ContainsKey(dataValidade) Then
                    dicTotalDesembolsoPorParcela(dataValidade) += Dec(tabParcPlanamento.Fields("ValorParcela").Value)
                Else
                    dicTotalDesembolsoPorParcela.Add(dataValidade, Dec(tabParcPlanamento.Fields("ValorParcela").Value))
                End If

                tabParcPlanamento.MoveNext()
            End While

            ' When no month fails, resultado is the last month's result, or the initial Sucesso
            ' True when the lot has no parcels.
            For Each desembolsoObra As KeyValuePair(Of DateTime, Decimal) In dicTotalDesembolsoPorParcela
                ' The month key is passed as MM/yyyy text.
                resultado = desembolso.VerificarDesembolsoObra(empresa, obra, desembolsoObra.Key.ToString("MM/yyyy"), If(jaImportado, Decimal.Zero, Dec(desembolsoObra.Value)), 0)

                If Not resultado.Sucesso Then
                    ' Each failing month's message is followed by a note naming the empresa, obra
                    ' and lot, since the checked value is the sum over that lot.
                    msgErro = If(msgErro <> "", msgErro & vbNewLine, "") & resultado.Mensagem & vbNewLine & vbNewLine &
                               "Obs.: O <valor a gerar> é resultado da soma de todos os processos da:" & vbNewLine &
                               "Empresa: " & empresa & vbNewLine &
                               "Obra: " & obra & vbNewLine &
                               "Lote: " & numLote & vbNewLine
                End If
            Next

            ' LimparMensagem runs before Mensagem is set, so the merged text replaces the last
            ' month's message instead of adding to it.
            If Not String.IsNullOrEmpty(msgErro) Then
                resultado.LimparMensagem()
                resultado.Sucesso = False
                resultado.Mensagem = msgErro
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an ADO Recordset with one row per empresa, obra and payment date, giving the summed
    ''' parcel value as ValorParcela. Only processes of the given lot are included.
    ''' </summary>
    Private Function ConsultarTotaisParcelasIntegracaoPorLote(empresa As Short, obra As String, numLote As Integer, jaImportado As Boolean) As Recordset
        Dim sqlClient As SqlClientEntity = New SqlClientEntity
        Dim strSql As String
        Try
            ' jaImportado picks "> 0" or "= 0" for NumProcUau_Proc, and ISNULL counts a missing
            ' number as 0, so not-yet-imported processes land in the "= 0" group.
            strSql = String.Format("SELECT ParcProcIntegracao.Empresa_proc, ParcProcIntegracao.Obra_proc, SUM(ParcProcIntegracao.Valorparc_proc) As ValorParcela, DtPagParc_proc 
                          FROM ParcProcIntegracao 
                    INNER JOIN DadosProcIntegracao 
                            ON DadosProcIntegracao.Empresa_Proc = ParcProcIntegracao.Empresa_Proc 
                           AND DadosProcIntegracao.Num_Proc = ParcProcIntegracao.Num_Proc 
                           AND DadosProcIntegracao.Obra_Proc = ParcProcIntegracao.Obra_Proc 
                         WHERE ParcProcIntegracao.Empresa_proc = {0}
                           AND ParcProcIntegracao.Obra_Proc = '{1}' 
                           AND LoteRegistros_proc = {2}
                           AND ISNULL(DadosProcIntegracao.NumProcUau_Proc,0) {3} 
                      GROUP BY ParcProcIntegracao.Empresa_proc, ParcProcIntegracao.Obra_proc, DtPagParc_proc 
                      ORDER BY Empresa_proc, Obra_proc, DtPagParc_proc ", empresa, Replace(obra, "'", "''"), numLote, IIf(jaImportado, " > 0", " = 0"))

            Return sqlClient.LoadSqlRecordset(strSql, CommandType:=CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps 0 to 1 and returns every other value unchanged.
    ''' </summary>
    Public Function RetornarTipoDocumentoProcesso(tipoDocumento As Integer) As Integer
        Return If(tipoDocumento = 0, 1, tipoDocumento)
    End Function

    ''' <summary>
    ''' A null QUANTIDADE counts as 1.
    ''' </summary>
    Public Function RetornarQuantidadeProcesso(ByVal rs As Recordset) As Integer
        Return If(IsDBNull(rs.Fields("QUANTIDADE").Value), 1, rs.Fields("QUANTIDADE").Value)
    End Function

    ''' <summary>
    ''' Accepts FOLHA, or any value that RetornarTipoDocumentoProcesso turns into
    ''' PROCESSO_PAGAMENTO; because 0 becomes 1 there, 0 passes exactly when PROCESSO_PAGAMENTO is
    ''' 1.
    ''' </summary>
    Public Function ValidarTipoDocumentoProcesso(tipoDocumento As Integer) As Boolean
        Return tipoDocumento = CInt(TIPO_DOCUMENTO.FOLHA) OrElse RetornarTipoDocumentoProcesso(tipoDocumento) = CInt(TIPO_DOCUMENTO.PROCESSO_PAGAMENTO)


    End Function
    ''' <summary>
    ''' Validates spreadsheet rows and appends readable errors to log. It also writes flags into
    ''' dicQuantidade: a TIPOPROCESSO and a QUANTIDADE entry, plus one APROPRIACAO entry per process
    ''' item. It consumes the recordset up to EOF.
    ''' </summary>
    Public Sub ValidarPlanilhaImportacao(ByVal rs As Recordset, ByRef log As String, ByRef dicQuantidade As DictionaryVB6)
        Dim i As Integer
        Dim existeTipoProcesso As Boolean
        Dim existeQuantidade As Boolean
        Dim dicQuantidadeItemProc As Dictionary(Of String, List(Of Tuple(Of String, String, Integer))) = New Dictionary(Of String, List(Of Tuple(Of String, String, Integer)))
            Dim chaveItemProc As String
        Try
            ' Column presence is judged on the current (first) record: a column counts only if it
            ' exists and its value there is not empty.
            For i = 0 To rs.Fields.Count - 1
                If rs.Fields(i).Name = "TIPOPROCESSO" AndAlso (rs.Fields(i).Value + "") <> "" Then
                    existeTipoProcesso = True
                End If
                If rs.Fields(i).Name = "QUANTIDADE" AndAlso (rs.Fields(i).Value + "") <> "" Then
                    existeQuantidade = True
                End If
            Next

            ' The flags are inverted: 0 means the column was found with a value, and 1 means it
            ' was absent or empty.
            dicQuantidade.AdicionarItem("TIPOPROCESSO", If(existeTipoProcesso, 0, 1))
            dicQuantidade.AdicionarItem("QUANTIDADE", If(existeQuantidade, 0, 1))


            ' Rows are grouped by empresa, obra, process number and process item, keeping value,
            ' quantity and the reported line number for each row.
            While Not rs.EOF
                chaveItemProc = $"{rs.Fields("EMPRESA").Value}|{rs.Fields("OBRA").Value}|{rs.Fields("NUMERO").Value}|{rs.Fields("ITEMPROCESSO").Value}"
                If Not dicQuantidadeItemProc.ContainsKey(chaveItemProc) Then
                    dicQuantidadeItemProc.Add(chaveItemProc, New List(Of Tuple(Of String, String, Integer)))
                End If
                ' Without a QUANTIDADE column every row stores 1 as its quantity, so every group
                ' counts as having quantity and its values are compared. With the column, a null
                ' quantity is stored as an empty string.
                dicQuantidadeItemProc(chaveItemProc).Add(New Tuple(Of String, String, Integer)(rs.Fields("VALOR").Value, If(existeQuantidade, If(IsDBNull(rs.Fields("QUANTIDADE").Value), "", rs.Fields("QUANTIDADE").Value), 1), rs.AbsolutePosition + 1))

                ' Type errors are checked per row, and only when the type column was detected.
                If existeTipoProcesso Then
                    If Not ValidarTipoDocumentoProcesso(If(IsDBNull(rs.Fields("TIPOPROCESSO").Value), 0, rs.Fields("TIPOPROCESSO").Value)) _
                        Then log += $"Linha: {rs.AbsolutePosition + 1}. O tipo processo não está no padrão correto. Deve ser 1 ou 6 (1 - Processo de pagamento, 6 - Folha). Verifique o campo 'tipoprocesso' da planilha.{vbNewLine}{vbNewLine}"
                End If
                rs.MoveNext()
            End While

            For Each chaveItemProc In dicQuantidadeItemProc.Keys
                ' The first row of each group decides whether the group uses quantity; the
                ' APROPRIACAO flag follows the same 0/1 inversion.
                Dim insumoComQuantidade As Boolean = Not dicQuantidadeItemProc(chaveItemProc)(0).Item2.Equals("")
                Dim valor As String = dicQuantidadeItemProc(chaveItemProc)(0).Item1
                Dim aux() As String = chaveItemProc.Split("|")

                dicQuantidade.AdicionarItem("APROPRIACAO|" & chaveItemProc, If(insumoComQuantidade, 0, 1))

                For Each item In dicQuantidadeItemProc(chaveItemProc)
                    ' A row whose quantity presence differs from the first row is reported, and
                    ' checking of that group stops, so at most one error is logged per group.
                    If (item.Item2 = "" And insumoComQuantidade) Or (item.Item2 <> "" And Not insumoComQuantidade) Then
                        log += $"Linha: {item.Item3}, Empresa: {aux(0)}, Obra: {aux(1)}, Processo: {aux(2)}, Insumo: {aux(3)}, O campo de quantidade está diferente para processos com o mesmo insumo. Verifique os campos 'itemprocesso' e 'quantidade' da planilha.{vbNewLine}{vbNewLine}"
                        Exit For
                    ElseIf valor <> item.Item1 And insumoComQuantidade Then
                        log += $"Linha: {item.Item3}, Empresa: {aux(0)}, Obra: {aux(1)}, Processo: {aux(2)}, Insumo: {aux(3)}, O valor para o insumo do processo está diferente para registros com o mesmo processo. Verifique os campos 'itemprocesso' e 'valor' da planilha.{vbNewLine}{vbNewLine}"
                        Exit For
                    End If
                Next
            Next
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' AndAlso binds tighter than OrElse: FOLHA passes only with tipoSI = 1, and every other
    ''' document type passes regardless of tipoSI.
    ''' </summary>
    Public Function ValidarTipoDocumentoProcessoEInsumo(tipoDocumento As Integer, tipoSI As Integer) As Boolean
        Return tipoDocumento = CInt(TIPO_DOCUMENTO.FOLHA) AndAlso tipoSI = 1 OrElse tipoDocumento <> CInt(TIPO_DOCUMENTO.FOLHA)
    End Function
#End Region

End Class
End Namespace
