' Imports accounting entries from HCM inside the thread's transaction. It checks the user's
' permission, runs the import, then calls confirmarPendencias to decide whether to commit or roll
' back. Every path that returns normally builds a LancFiscalLog stamped with DateTime.Now, and
' exceptions trigger a rollback before being rethrown.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.TeldeLin.HCM
Imports Talledex.UAU.TeldeLin.HCM.Proxy

Friend Class LancamentosContabeisProxy
    Implements IImportarLancamentosContabeisProxy

    Public Function ImportarLancamentosContabeisDoHCM(user As String, dadosLacamentosXml As String, confirmarPendencias As Func(Of Boolean)) As LancFiscalLog Implements IImportarLancamentosContabeisProxy.ImportarLancamentosContabeisDoHCM

        ' Taken before the Try so the Catch can still roll back.
        Dim transactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            Dim resultadoExecucao As New ResultadoExecucao()

            Dim contabil As New GerLancamentoFiscalImp()
            Dim resultadoImportacao As LancFiscalLog = New LancFiscalLog()

            Dim permissoes As New GerPermissoes

            ' Checks the inclusion permission on CLIMPDADOS before any import work. On failure it
            ' returns Sucesso False with a message naming the user.
            If Not permissoes.PossuiPermissao(user, "CLIMPDADOS", EnumPermissaoUAU.Inclusao) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = $"O Usuario {user} não tem permissão para incluir lançamento fiscal!"
                resultadoImportacao.Mensagem = resultadoExecucao.Mensagem
                resultadoImportacao.Sucesso = resultadoExecucao.Sucesso
                resultadoImportacao.DataImportacao = DateTime.Now
                Return resultadoImportacao
            End If

            resultadoExecucao = contabil.ImportarLancamentosContabeis(dadosLacamentosXml, user)

            If Not resultadoExecucao.Sucesso Then
                resultadoImportacao.Mensagem = resultadoExecucao.Mensagem
                resultadoImportacao.Sucesso = resultadoExecucao.Sucesso
                resultadoImportacao.DataImportacao = DateTime.Now
                Return resultadoImportacao
            End If

            ' The callback runs only after a successful import. A False answer rolls back and
            ' returns Sucesso False with an empty message.
            If Not confirmarPendencias() Then
                transactionMgr.RollbackTransaction()
                resultadoImportacao.Mensagem = ""
                resultadoImportacao.Sucesso = False
                resultadoImportacao.DataImportacao = DateTime.Now
                Return resultadoImportacao
            End If

            ' Commits first, then reports success with the message returned by the import.
            transactionMgr.CommitTransaction()
            resultadoExecucao.Sucesso = True
            resultadoImportacao.Mensagem = resultadoExecucao.Mensagem
            resultadoImportacao.Sucesso = resultadoExecucao.Sucesso
            resultadoImportacao.DataImportacao = DateTime.Now

            Return resultadoImportacao
        Catch ex As Exception
            ' The null check guards the rollback. Throw then rethrows the original exception with
            ' its stack trace intact.
            If transactionMgr IsNot Nothing Then transactionMgr.RollbackTransaction()
            Throw
        End Try

    End Function

End Class
