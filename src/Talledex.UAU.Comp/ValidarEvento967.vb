''' <summary>
''' Checks rubric 967 against three separate rules: QtdeValor_PD must equal "V", and DiasTrab_PD and
''' Retencao_PD must both be off. Every broken rule adds its own message instead of stopping at the
''' first, so the caller sees all problems at once. Sucesso is set from the message count only after
''' all three checks have run.
''' </summary>
Public Class ValidarEvento967
    Implements IValidacaoProvDesc

    Public Sub New()

    End Sub

    Public Function ExecutarValidacao(info As Repositorio.ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao
        Try
            Dim resultado As New ResultadoExecucao()
            resultado.Sucesso = True
            With info
                If Not .QtdeValor_PD = "V" Then
                    resultado.AddMensagem("O parâmetro 'Tipo cálculo' para a rubrica 967 deve ser por valor.")
                End If
                If .DiasTrab_PD Then
                    resultado.AddMensagem("O parâmetro 'Proporcional aos dias trabalhados' para a rubrica 967 não poderá estar marcado.")
                End If
                If .Retencao_PD Then
                    resultado.AddMensagem("O parâmetro 'Gerar processo de pagamento' para a rubrica 967 não poderá estar marcado.")
                End If
                ' Success means no message was collected. For example, a rubric with any
                ' QtdeValor_PD other than "V" and Retencao_PD set gets two messages and Sucesso
                ' False.
                resultado.Sucesso = resultado.QuantidadeMensagens = 0
                Return resultado
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
