''' <summary>
''' Checks one flag of rubric 387. The result is a success unless DecTerceiro_PD differs from 0. In
''' that case Sucesso becomes False and one fixed message is added. Any exception goes back to the
''' caller.
''' </summary>
Public Class ValidarEvento387
    Implements IValidacaoProvDesc

    Public Sub New()
    End Sub

    Public Function ExecutarValidacao(info As Repositorio.ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao
        Try
            Dim resultado As New ResultadoExecucao()
            resultado.Sucesso = True
            If Not info.DecTerceiro_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro 'Considerar na base de cálculo de outras verbas' 13º Salário para a rubrica 387 sempre deve estar marcado.")
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
