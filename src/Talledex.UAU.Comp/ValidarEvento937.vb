Imports Talledex.UAU.Repositorio

Public Class ValidarEvento937
    Implements IValidacaoProvDesc


Public Function ExecutarValidacao(ByVal info As Repositorio.ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao

    Try


        Dim resExec As New ResultadoExecucao With {.Sucesso = True}
        Dim objProvDesc As New EnProventoDesconto


            '88003 - <<No cadastro de rubrica, a validação deve ser feita a partir do código da rubrica e não do texto digitado pelo usuário.>>
            If info.CodProvDesc_PD = objProvDesc.InssFerias.Codigo Then '937
                If info.Retencao_PD Then
                    resExec.AddMensagem("O parâmetro 'Gerar processo de pagamento' para a rubrica 937 não poderá estar marcado.")
                    resExec.Sucesso = False
                End If
            End If

        Return resExec

    Catch ex As Exception
        Throw
    End Try
End Function

End Class
