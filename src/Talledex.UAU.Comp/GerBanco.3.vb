' Reads and deletes people's bank account records through PesBanco and related repository classes.
' ConsultarPessoBanco loads the default accounts of the supplier tied to a process, and
' queryBancos only builds the text of a bank list query. ExcluirBancoPorChave first asks the LGPD
' audit log whether encryption is active for the person. If it is not, it removes the account and
' then the matching process bank data.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Interfaces.Infra

Partial Public Class GerBanco
    Implements IDisposable

    Public Function ConsultarPessoBanco(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As PesBanco
        Dim retorno As PesBanco = New PesBanco
        Try
            ' Only accounts flagged Padrao_pcb = 1 are returned. Single quotes in obra are doubled
            ' before it goes into the text, while the integer arguments are formatted as they are.
            retorno.loadDefaultView(String.Format("SELECT * FROM PesBanco
                      INNER JOIN Pessoas ON  Pessoas.cod_pes = PesBanco.Pes_pcb
                      INNER JOIN Dados_Proc ON  Dados_Proc.CodForn_Proc = Pessoas.cod_pes
                      WHERE Empresa_proc = {0}
                            And Obra_Proc = '{1}'
                           AND Num_proc = {2}
                          AND Padrao_pcb = 1 
                      ORDER BY Banco_pcb ", empresa, Replace(obra, "'", "''"), processo))
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function queryBancos() As String
        Dim query As New StringBuilder
        Try
            ' Only the SQL text is returned; nothing is executed here.
            query.AppendLine("SELECT Numero_Banco, Nome_Banco")
            query.AppendLine("FROM Bancos")

            Return query.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are released, and the flag is set whether or not disposing is True.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Este código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)

    End Sub

    Public Function ExcluirBancoPorChave(ByVal pesbanco As Integer, ByVal banco As Short, ByVal agencia As String, ByVal conta As String) As ResultadoExecucao
        Dim bRepositorio As New PesBanco
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True

            Using logAuditoria As New LogAuditoriaLgpd
                Dim resultadoAuditoria As ResultadoExecucao = logAuditoria.ExisteCriptografiaAtiva(pesbanco, 0)
                ' A successful result means encryption is active for the person, so deletion is
                ' refused and the audit message is returned with Sucesso False. The Using block
                ' still disposes the log on this early return.
                If (resultadoAuditoria.Sucesso) Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(resultadoAuditoria.Mensagem)
                    Return resultado
                End If
            End Using

            ' The person's account row is removed first, then the process copies with the same
            ' bank, agency and account.
            bRepositorio.Delete(agencia, banco, conta, pesbanco)
            'Exlui os dados bancario do processo
            ExcluirDadosBancariosProcesso(pesbanco, banco, agencia, conta)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExcluirDadosBancariosProcesso(ByVal codPessoa As Integer, ByVal banco As Short, ByVal agencia As String, ByVal conta As String) As Boolean
        Try
            ' Missing keys mean there is nothing to delete and count as success. For example,
            ' banco 0 returns True without running any SQL.
            If (codPessoa <= 0 Or banco <= 0 Or String.IsNullOrEmpty(conta)) Then Return True

            Dim dados As New DadosBancarioParcProc
            Dim sql As String = String.Format(
                        "
DELETE FROM DadosBancarioParcProc
WHERE  CodPessoa_dbp = {0}
   AND Banco_dbp     = {1}
   AND Agencia_dbp   = @Agencia
   AND Conta_dbp     ='{2}';",
                          codPessoa, banco, conta.Trim.Replace("'", "''"))

            Dim parametros As New System.Collections.Specialized.ListDictionary
            ' The agency is bound as a 10-character VarChar parameter, while the account is
            ' trimmed and quote-escaped into the text.
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Agencia", SqlDbType.VarChar, 10), agencia.Trim)
            dados.ExecuteSql(sql, parametros, CommandTypeEnum.adCmdText)

            Return True
        Catch ex As Exception

            ' Any error is raised to the caller.
            Throw
        End Try
    End Function
End Class
