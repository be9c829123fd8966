''' <summary>
''' A bank slip already generated, changed through the bank collection of the sales workspace of
''' an environment.
''' </summary>
Public Class BoletoGerado

    ''' <summary>
    ''' Moves the due date of the slip (its own number, bank and company) to novaDataVencimento.
    ''' Sucesso is the workspace's answer and Mensagem the message it returns with it.
    ''' </summary>
    Public Function AlterarDataVencimento(ambiente As AmbienteDllVendas, seuNumero As Long, codBanco As Integer, codEmpresa As Long, novaDataVencimento As Date) As Talledex.UAU.Comp.ResultadoExecucao
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim mensagem As String = ""

        resultado.Sucesso = ambiente.VendasWorkspace.CobrancaBancaria.AlterarDataVencimentoBoleto(CStr(seuNumero), codBanco, CInt(codEmpresa), CStr(novaDataVencimento), mensagem)
        resultado.Mensagem = mensagem

        Return resultado
    End Function

End Class
