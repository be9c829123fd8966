' Each call builds a new ResultadoExecucao with Sucesso set to True and then runs every check in
' turn against the one ProvDescInfo. A failing check sets Sucesso to False and adds its message.
' No check returns early, so one call reports all broken rules together. Exceptions are rethrown
' unchanged.
Imports Talledex.UAU.Repositorio
''' <summary>
''' Applies the same checks and messages as ValidarEvento3009, for event 3010. No check stops the
''' others, so every failure adds its message. info must not be Nothing.
''' </summary>
Public Class ValidarEvento3010
    Implements IValidacaoProvDesc

    Public Function ExecutarValidacao(info As ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao

        Try
            Dim resultado As New ResultadoExecucao

            ' Sucesso is only ever set to False after this, so it stays True only when no check
            ' fails. For example, Tipo_PD "D" with every other field passing gives Sucesso False
            ' and exactly one message.
            resultado.Sucesso = True

            ' The Boolean flags DiasTrab_PD and Retencao_PD fail when True.
            If info.DiasTrab_PD = True Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Proporcionalidade"" não poderá estar marcado.")
            End If

            ' Tipo_PD as Nothing is compared as an empty string, so it fails.
            If info.Tipo_PD <> "P" Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Tipo"" não poderá ser diferente de ""P-Provento"".")
            End If

            ' A 0 in these integer flags is the marked state, rejected where the setting must stay
            ' unmarked.
            If info.DecTerceiro_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""13º Salário"" não poderá estar marcado em ""Base de cálculo de outras verbas"".")
            End If

            If info.Ferias_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Férias"" não poderá estar marcado em ""Base de cálculo de outras verbas"".")
            End If

            ' Here the rule is inverted: Rescisão must be marked, so any non-zero value fails.
            If info.Rescisao_PD <> 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Rescisão"" deverá estar marcado em ""Base de cálculo de outras verbas"".")
            End If

            If info.ContSindical_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Contribuição do sindicato"" não poderá estar marcado em ""Base de cálculo de outras verbas"".")
            End If

            If info.BaseAdtoQuinz_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Adiantamento"" não poderá estar marcado em ""Base de cálculo de outras verbas"".")
            End If

            ' The "Tipo de rubrica" group follows the same rule: INSS, IRRF, IRRF PLR and 13º fail
            ' when their value is 0. So VerbaInss_PD = 0 and VerbaDec_PD = 0 together add two
            ' messages.
            If info.VerbaInss_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""INSS"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            If info.VerbaIrrf_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""IRRF"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            ' Like Rescisão, Salário fails on any non-zero value, so only 0 passes this check.
            If info.Salario_PD <> 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Salário"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            If info.VerbaIrrfPlr_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""IRRF PLR"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            If info.VerbaDec_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""13º Salário"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            ' RAIS, Instituto and Imposto also fail on 0, and their messages name no group.
            If info.RAIS_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Remuneração RAIS"" não poderá estar marcado.")
            End If

            If info.Instituto_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Instituto externo"" não poderá estar marcado.")
            End If

            If info.IncImp_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Imposto"" não poderá estar marcado.")
            End If

            If info.Retencao_PD = True Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Gerar processo de pagamento"" não poderá estar marcado.")
            End If

            ' Every check has run by this point, so a record that fails several rules gets one
            ' message for each rule it failed.
            Return resultado

        Catch

            ' A bare Throw keeps the original stack trace. If info is Nothing, the first property
            ' read raises a NullReferenceException, and that exception comes out here.
            Throw
        End Try
    End Function

End Class
