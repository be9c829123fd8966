' Checks one ProvDescInfo's IRRF field for event 943 and returns a ResultadoExecucao that fails
' with one message when VerbaIrrf_PD is nonzero.
Imports Talledex.UAU.Repositorio


Public Class ValidarEvento943
    Implements IValidacaoProvDesc

    Public Function ExecutarValidacao(info As ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao

        Try
            Dim resExec As New ResultadoExecucao()
            resExec.Sucesso = True

            ' Only VerbaIrrf_PD is read; a value of 0 leaves the result successful and empty.
            If info.VerbaIrrf_PD <> 0 Then
                resExec.Sucesso = False
                resExec.AddMensagem("O parâmetro 'Tipo do evento' IRRF para o ProvDesc 943 sempre deve estar marcado.")
            End If

            Return resExec

        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
