''' <summary>
''' Applies the same three rules as rubric 967 to rubric 968. The calculation type must be "V", and
''' "proportional to days worked" and "generate payment process" must both be off. It collects one
''' message per broken rule and sets Sucesso from the message count.
''' </summary>
Public Class ValidarEvento968
    Implements IValidacaoProvDesc

    Public Sub New()
    End Sub

    Public Function ExecutarValidacao(info As Repositorio.ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao
        Try
            Dim resultado As New ResultadoExecucao()
            resultado.Sucesso = True
            With info
                If Not .QtdeValor_PD = "V" Then
                    resultado.AddMensagem("O parâmetro 'Tipo cálculo' para a rubrica 968 deve ser por valor.")
                End If
                If .DiasTrab_PD Then
                    resultado.AddMensagem("O parâmetro 'Proporcional aos dias trabalhados' para a rubrica 968 não poderá estar marcado.")
                End If
                If .Retencao_PD Then
                    resultado.AddMensagem("O parâmetro 'Gerar processo de pagamento' para a rubrica 968 não poderá estar marcado.")
                End If
                ' Each rule is checked even after an earlier one fails, so Sucesso can only be
                ' decided here, once all messages are in.
                resultado.Sucesso = resultado.QuantidadeMensagens = 0
                Return resultado
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
