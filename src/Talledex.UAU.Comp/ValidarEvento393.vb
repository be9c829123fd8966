' Checks the registration parameters of the rubric whose code comes from
' EnProventoDesconto.DifInssFerias. ExecutarValidacao starts successful and fails with a message
' when Irrf_PD is not "F". It also fails when Ferias_PD equals 1. Any exception is rethrown
' unchanged.
Imports Talledex.UAU.Repositorio

Public Class ValidarEvento393
    Implements IValidacaoProvDesc


Public Function ExecutarValidacao(ByVal info As Repositorio.ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao
        Try


            Dim oResultadoExecucao As New ResultadoExecucao
            Dim ent As New EnProventoDesconto


            oResultadoExecucao.Sucesso = True

            'OS 20540

            'P97

            If info.Irrf_PD <> "F" Then

                oResultadoExecucao.Sucesso = False
                oResultadoExecucao.AddMensagem(String.Format("O parâmetro 'Considerar na base de cálculo de outras verbas' para a rubrica {0} é obrigatório ter incidência de IRRF para férias ""F"".", ent.DifInssFerias.Codigo.GetHashCode))

            End If

            ' Runs even after the IRRF check fails, so one call can report both messages.
            If info.Ferias_PD = 1 Then ' 1 Marcado, 0 Desmarcado

                oResultadoExecucao.Sucesso = False
                oResultadoExecucao.AddMensagem(String.Format("O parâmetro 'Considerar na base de cálculo de outras verbas' para a rubrica {0} é obrigatório ter a opção férias marcada.", ent.DifInssFerias.Codigo.GetHashCode))

            End If

            Return oResultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
