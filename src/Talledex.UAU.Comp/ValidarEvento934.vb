' Checks an item's IRRF incidence and vacation flag from the given ProvDescInfo, gathering every
' failed rule as a message on one ResultadoExecucao instead of stopping at the first.
Imports Talledex.UAU.Repositorio

Public Class ValidarEvento934
    Implements IValidacaoProvDesc


''' <summary>
''' The IRRF rule here is the reverse of the 391 to 393 validators: "F" is the one rejected value.
''' </summary>
Public Function ExecutarValidacao(ByVal info As Repositorio.ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao

        Try


            Dim oResultadoExecucao As New ResultadoExecucao
            Dim ent As New EnProventoDesconto
            ' Starts as success; each failed check below only clears the flag and appends its
            ' message, so both messages can come back together.
            oResultadoExecucao.Sucesso = True

            'OS 20540

            'P97

            If info.Irrf_PD = "F" Then

                oResultadoExecucao.Sucesso = False
                ' The {0} placeholder is filled with the hash code of ent's
                ' DiferencaINSSEOuAntecipFerias code, not with any value taken from info.
                oResultadoExecucao.AddMensagem(String.Format("O parâmetro 'Considerar na base de cálculo de outras verbas' para a rubrica {0} é obrigatório ter incidência de IRRF diferente de férias ""F"".", ent.DiferencaINSSEOuAntecipFerias.Codigo.GetHashCode))

            End If

            ' Fails when Ferias_PD is 0, regardless of the IRRF check above.
            If info.Ferias_PD = 0 Then ' 1 Marcado, 0 Desmarcado

                oResultadoExecucao.Sucesso = False
                oResultadoExecucao.AddMensagem(String.Format("O parâmetro 'Considerar na base de cálculo de outras verbas' para a rubrica {0} é obrigatório ter a opção férias desmarcada.", ent.DiferencaINSSEOuAntecipFerias.Codigo.GetHashCode))

            End If

            Return oResultadoExecucao

        Catch ex As Exception
            ' Rethrows with the original stack trace, so any exception reaches the caller instead
            ' of becoming a failed result.
            Throw
        End Try
    End Function


End Class
