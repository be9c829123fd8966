' Exposes HCM integration operations to COM callers. Each operation gets its worker from
' FabricaServicos and reports the outcome as a ResultadoExecucao or a Boolean. The people,
' financial and accounting syncs and the payment run share one flow: build a failure text from
' UrlWebservice, call TesteConexao, record the authentication result, and only on success run the
' work and append its log. The sync workers are closed with Finalize(Nothing) after their log is
' read, while exceptions go to TratarErroSincronizacao, which closes them with the exception. The
' remaining methods return False on any exception, except the SQL check at the end, which
' rethrows.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.TeldeLin.HCM.Interfaces

''' <summary>
''' ComClass makes the public methods callable through COM, so their names, parameters and parameter
''' order are what COM clients bind to.
''' </summary>
<ComClass()>
Public Class GerIntegracaoHCM

    ''' <summary>
    ''' Sucesso starts True and becomes False only when TesteConexao fails or an exception reaches
    ''' the catch. The instance is declared before Try so the catch can pass it on, or pass Nothing
    ''' if its creation threw.
    ''' </summary>
    Function ExecuteSincronismoPessoa(user As String) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        res.Sucesso = True
        Dim IntegrationRuning As ISincronizacaoPessoas = Nothing
        Try
            IntegrationRuning = FabricaServicos.CriarInstanciaObjeto(Of ISincronizacaoPessoas)(New List(Of Short))

            ' The default failure text depends on whether a URL is configured, and it is replaced
            ' below when msgRetorno holds a reason after TesteConexao.
            Dim msgAutencicacao = If(String.IsNullOrEmpty(IntegrationRuning.UrlWebservice), "Não foi possível autenticar, webservice não configurado", $"Não foi possivel autenticar em '{IntegrationRuning.UrlWebservice}'")
            Dim msgRetorno = String.Empty
            Dim testeConexao = IntegrationRuning.TesteConexao(msgRetorno)
            msgAutencicacao = If(String.IsNullOrEmpty(msgRetorno), msgAutencicacao, "Não foi possível autenticar!" & vbNewLine & msgRetorno)

            res.AddMensagem(If(testeConexao, "Autenticação realizada com sucesso.", msgAutencicacao))
            If (testeConexao) Then
                IntegrationRuning.Sincronizar(user)
                ' Here the log is read before Finalize(Nothing), whereas the error path reads it
                ' after Finalize(ex).
                Dim logRetorno As String = IntegrationRuning.ObtenhaLogRetorno()
                res.AddMensagem(logRetorno)
                IntegrationRuning.Finalize(Nothing)
                ' Unless the log carries an ATENCAO warning, the messages gathered so far are
                ' cleared, including the authentication success line, leaving only the completion
                ' text and footer.
                If Not res.Mensagem.Contains("ATENCAO") Then
                    res.LimparMensagem()
                End If
                ' The timestamp prefix appears only when messages survived the clearing above,
                ' that is, when a warning was kept. This completion text is assigned to Mensagem,
                ' while the financial sync passes its completion text to AddMensagem.
                res.Mensagem = $"{If(res.QuantidadeMensagens <> 0, $"{DateTime.Now.ToString} , ", String.Empty)}Sincronização de pessoas do HCM finalizada."
                res.AddMensagem(IntegrationRuning.ObtenhaFooterExecucao)
            Else
                res.Sucesso = False
            End If
            Return res
        Catch ex As Exception
            Return TratarErroSincronizacao(res, IntegrationRuning, ex)
        End Try
    End Function

    ''' <summary>
    ''' Catch handling shared by the sync methods: Sucesso becomes False. Without an instance only
    ''' the exception text is added. Otherwise the log is read after Finalize(ex), so anything
    ''' Finalize records for the exception is included in the returned messages.
    ''' </summary>
    Private Shared Function TratarErroSincronizacao(res As ResultadoExecucao, IntegrationRuning As ISincronizadorHCM, ex As Exception) As ResultadoExecucao
        res.Sucesso = False
        If IntegrationRuning Is Nothing Then
            res.AddMensagem(ex.Message)
            Return res
        End If
        IntegrationRuning.Finalize(ex)
        res.AddMensagem(IntegrationRuning.ObtenhaLogRetorno())
        Return res
    End Function

    ''' <summary>
    ''' Runs the same flow as the people sync for the financial pendencies, with the same ATENCAO
    ''' rule for keeping or clearing messages.
    ''' </summary>
    Function ExecuteSincronismoFinanceiro(user As String) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        res.Sucesso = True
        Dim IntegrationRuning As ISincronizacaoFinanceira = Nothing
        Try
            IntegrationRuning = FabricaServicos.CriarInstanciaObjeto(Of ISincronizacaoFinanceira)(New List(Of Short))
            Dim msgAutencicacao = String.Empty
            msgAutencicacao = If(String.IsNullOrEmpty(IntegrationRuning.UrlWebservice), "Não foi possível autenticar, webservice não configurado", $"Não foi possivel autenticar em '{IntegrationRuning.UrlWebservice}'")
            Dim msgRetorno = String.Empty
            Dim testeConexao = IntegrationRuning.TesteConexao(msgRetorno)
            msgAutencicacao = If(String.IsNullOrEmpty(msgRetorno), msgAutencicacao, "Não foi possível autenticar!" & vbNewLine & msgRetorno)
            Dim logRetorno = String.Empty
            res.AddMensagem(If(testeConexao, "Autenticação realizada com sucesso.", msgAutencicacao))
            If (testeConexao) Then
                IntegrationRuning.Sincronizar(user)
                logRetorno = IntegrationRuning.ObtenhaLogRetorno()
                IntegrationRuning.Finalize(Nothing)
                res.AddMensagem(logRetorno)
                If Not res.Mensagem.Contains("ATENCAO") Then
                    res.LimparMensagem()
                End If
                logRetorno = String.Empty
                res.AddMensagem($"{If(res.QuantidadeMensagens <> 0, $"{DateTime.Now.ToString} , ", String.Empty)}Sincronização das pendências financeiras do HCM com o UAU finalizada.")
                res.AddMensagem(IntegrationRuning.ObtenhaFooterExecucao)
            Else
                res.Sucesso = False
            End If
            Return res
        Catch ex As Exception
            Return TratarErroSincronizacao(res, IntegrationRuning, ex)
        End Try
    End Function

    ''' <summary>
    ''' The financial sync instance is used only to test the connection. The work itself is
    ''' ProcessarPendenciasHcm on a separate IUtilFinancHcmParaDadosProcIntegracao instance, and
    ''' Finalize is not called. The instance is declared inside Try, so the catch cannot reach it.
    ''' </summary>
    Function ExecuteProcessoPagamento(user As String) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        res.Sucesso = True
        Try
            Dim IntegrationRuning As ISincronizacaoFinanceira = FabricaServicos.CriarInstanciaObjeto(Of ISincronizacaoFinanceira)(New List(Of Short))
            Dim msgAutencicacao = If(String.IsNullOrEmpty(IntegrationRuning.UrlWebservice), "Não foi possível autenticar, webservice não configurado", $"Não foi possivel autenticar em '{IntegrationRuning.UrlWebservice}'")
            Dim msgRetorno = String.Empty
            Dim testeConexao = IntegrationRuning.TesteConexao(msgRetorno)
            msgAutencicacao = If(String.IsNullOrEmpty(msgRetorno), msgAutencicacao, "Não foi possível autenticar!" & vbNewLine & msgRetorno)

            Dim logRetorno = String.Empty
            res.AddMensagem(If(testeConexao, "Autenticação realizada com sucesso.", msgAutencicacao))
            If testeConexao Then
                res.AddMensagem($"{DateTime.Now.ToString} , Iniciando o processamento das pendências HCM importadas.")
                logRetorno = FabricaServicos.CriarInstanciaObjeto(Of IUtilFinancHcmParaDadosProcIntegracao).ProcessarPendenciasHcm(user)
                ' The processing log is kept only when it contains ATENCAO. Earlier lines are not
                ' cleared here, so the authentication and start lines stay in the result.
                If logRetorno.Contains("ATENCAO") Then
                    res.AddMensagem(logRetorno)
                End If
                logRetorno = String.Empty
                res.AddMensagem($"{If(res.QuantidadeMensagens <> 0, $"{DateTime.Now.ToString} , ", String.Empty)}Processos de pagamento gerados com sucesso.")
            Else
                res.Sucesso = False
            End If
            Return res
        Catch ex As Exception
            ' This catch sets Sucesso to False and is the only one that reports the exception
            ' stack trace directly.
            res.Sucesso = False
            ' The timestamp prefix is added only if messages were recorded before the failure; for
            ' example, when creating the instance throws first, the count is still zero and only
            ' the exception text is added.
            res.AddMensagem($"{If(res.QuantidadeMensagens <> 0, $"{DateTime.Now.ToString} , ", String.Empty)}{ex.Message}")
            res.AddMensagem(ex.StackTrace())
            Return res
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the connection test passes and the link for cod_pes exists. A failed
    ''' test and any exception both give False, so False does not tell a missing link from an
    ''' unreachable service.
    ''' </summary>
    Function ExisteVinculoPessoa(cod_pes As String) As Boolean
        Try
            Dim IntegrationRuning As ISincronizacaoPessoas = FabricaServicos.CriarInstanciaObjeto(Of ISincronizacaoPessoas)(New List(Of Short))
            ' An empty string is passed here, so no failure reason from the connection test is
            ' kept.
            If IntegrationRuning.TesteConexao("") Then
                Return IntegrationRuning.ExisteVinculoPessoa(cod_pes)
            End If
            Return False
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the people and financial syncs, nothing is cleared: the authentication line stays,
    ''' then either the full log or a fixed completion line, then the footer.
    ''' </summary>
    Function SincronizeContabeis(user As String) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        res.Sucesso = True
        Dim IntegrationRuning As ISincronizacaoContabeis = Nothing
        Try
            IntegrationRuning = FabricaServicos.CriarInstanciaObjeto(Of ISincronizacaoContabeis)(New List(Of Short))
            Dim msgAutencicacao = If(String.IsNullOrEmpty(IntegrationRuning.UrlWebservice), "Não foi possível autenticar, webservice não configurado", $"Não foi possivel autenticar em '{IntegrationRuning.UrlWebservice}'")
            Dim msgRetorno = String.Empty
            Dim testeConexao = IntegrationRuning.TesteConexao(msgRetorno)
            msgAutencicacao = If(String.IsNullOrEmpty(msgRetorno), msgAutencicacao, "Não foi possível autenticar!" & vbNewLine & msgRetorno)
            Dim logRetorno = String.Empty
            res.AddMensagem(If(testeConexao, "Autenticação realizada com sucesso.", msgAutencicacao))
            If (testeConexao) Then
                IntegrationRuning.Sincronizar(user)
                logRetorno = IntegrationRuning.ObtenhaLogRetorno()
                IntegrationRuning.Finalize(Nothing)
                ' The log replaces the completion line only when it contains ATENCAO, so a run
                ' without warnings reports just the fixed text.
                If logRetorno.Contains("ATENCAO") Then
                    res.AddMensagem(logRetorno)
                Else
                    res.AddMensagem($"Sincronização das pendências contábeis do HCM com o UAU finalizadas.")
                End If
                res.AddMensagem(IntegrationRuning.ObtenhaFooterExecucao)
                logRetorno = String.Empty
            Else
                res.Sucesso = False
            End If

            Return res
        Catch ex As Exception
            Return TratarErroSincronizacao(res, IntegrationRuning, ex)
        End Try
    End Function

    Function AtualizarFormasPagamentoHCM(banco As String, conta As String, forma As String, emissao As String, empresa As String, obra As String, numproc As String, user As String, TipoAtualizacao As Byte, tipo As String, convenio As String) As Boolean
        Try
            ' Arguments are reordered for AtualizarFormaPagamento: tipo goes fourth, right after
            ' forma, followed by emissao, empresa, obra, numproc, user, TipoAtualizacao and
            ' convenio. Any exception yields False, the same as a refused update.
            Return FabricaServicos.CriarInstanciaObjeto(Of IUtilFinancHcmParaDadosProcIntegracao).AtualizarFormaPagamento(banco, conta, forma, tipo, emissao, empresa, obra, numproc, user, TipoAtualizacao, convenio)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Function VerificaAgrupamentoHCM(numproc As String, obra As String, empresa As String) As Boolean
        Try
            ' Any exception yields False, so an error cannot be told apart from a negative answer.
            Return FabricaServicos.CriarInstanciaObjeto(Of IUtilFinancHcmParaDadosProcIntegracao).VerificarAgrupamento(numproc, obra, empresa)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Function ValidarFormaTipoProcessoAgrupadoHcm(numproc As String, obra As String, empresa As String) As Boolean
        Try
            ' VerificarAgrupamento receives numproc first, but ValidarFormaTipoProcessoAgrupado
            ' receives obra, then numproc, then empresa. Exceptions again collapse to False.
            Return FabricaServicos.CriarInstanciaObjeto(Of IUtilFinancHcmParaDadosProcIntegracao).ValidarFormaTipoProcessoAgrupado(obra, numproc, empresa)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the first installment of the given process matches an HCM payment pendency
    ''' whose DadosProcParam tax type (NULL counted as 1) is not 0, 5 or 14, and the process
    ''' document type is 29. With apenasAgrupado left True, the pendency must also have grupo_pfhp
    ''' set.
    ''' </summary>
    Function VerificaAgrupamentoLiquidoHCM(empresa As String, obra As String, numproc As String, Optional apenasAgrupado As Boolean = True) As Boolean


        Dim strSql = New StringBuilder()
        Dim dados As New Calculo()
        Try

            ' The subquery's WHERE is left open here, and the next appends supply its conditions.
            ' The optional grupo_pfhp filter must therefore end with And, since the tax-type
            ' condition follows it.
            strSql.AppendLine("SELECT 1 FROM Parc_Proc
                             INNER JOIN Dados_Proc 
                             ON Dados_Proc.Num_Proc = Parc_Proc.Num_Proc
                             AND Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc
                             AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
                             INNER JOIN (
                                 SELECT DISTINCT numproc_pfhp, empresaproc_pfhp, obraproc_pfhp FROM PendenciaFinanceiraHCMPagamento 
                                 INNER JOIN DadosProcParam ON DadosProcParam.Empresa_ProcPar = PendenciaFinanceiraHCMPagamento.EmpresaProc_pfhp 
                                 AND DadosProcParam.Obra_ProcPar = PendenciaFinanceiraHCMPagamento.ObraProc_pfhp 
                                 AND DadosProcParam.NumProc_ProcPar = PendenciaFinanceiraHCMPagamento.NumProc_pfhp 
                                 WHERE ")

            If (apenasAgrupado) Then
                strSql.AppendLine(" grupo_pfhp Is Not NULL And ")
            End If

            ' The IN list and document type are fixed interpolated values. Each key value has its
            ' single quotes doubled so it stays inside its SQL string literal; for example, obra
            ' O'X becomes 'O''X'.
            strSql.AppendLine(
                $"ISNULL(DadosProcParam.TipoImposto_ProcPar, 1) NOT IN ({"0,5,14"}) 
                             ) ProcAgrupadoHCM 
                                 ON ProcAgrupadoHCM.EmpresaProc_pfhp = Parc_Proc.Empresa_proc 
                                 AND ProcAgrupadoHCM.ObraProc_pfhp = Parc_Proc.Obra_Proc 
                                 AND ProcAgrupadoHCM.NumProc_pfhp = Parc_Proc.Num_Proc  
                                 AND Parc_Proc.NumParc_Proc = 1   
                                 AND Dados_Proc.TipoDoc_Proc = {29} 
                             WHERE Parc_Proc.Empresa_proc = '{Replace(empresa, "'", "''")}'
                               AND Parc_Proc.Obra_Proc = '{Replace(obra, "'", "''")}'
                               AND Parc_Proc.Num_Proc = '{Replace(numproc, "'", "''")}'")

            ' The query selects only the constant 1, so any loaded row means a match and zero rows
            ' gives False.
            dados.loadDefaultView(strSql.ToString())
            Return dados.RowCount > 0
        Catch ex As Exception
            ' Unlike the other methods, errors propagate to the caller, and Throw without an
            ' argument keeps the original stack trace.
            Throw
        End Try
    End Function

End Class
