' Applies the same parameter checks to a ProvDescInfo as ValidarEvento3009, except for the 13º
' salário rubric-type rule, and collects every failure into one ResultadoExecucao. Each check is
' independent: Sucesso begins True, and any failing check sets it False and appends its message. A
' record with several bad settings therefore reports all of them in check order.
Imports Talledex.UAU.Repositorio
Public Class ValidarEvento3011
    Implements IValidacaoProvDesc

    Public Function ExecutarValidacao(info As ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao

        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True

            ' A True DiasTrab_PD fails. The Boolean flags are tested directly rather than against
            ' 0.
            If info.DiasTrab_PD = True Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Proporcionalidade"" não poderá estar marcado.")
            End If

            ' Only the exact value "P" passes. An empty or missing Tipo_PD fails.
            If info.Tipo_PD <> "P" Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Tipo"" não poderá ser diferente de ""P-Provento"".")
            End If

            ' The checks against 0 fail when the field is 0 and accept any other value.
            If info.DecTerceiro_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""13º Salário"" não poderá estar marcado em ""Base de cálculo de outras verbas"".")
            End If

            If info.Ferias_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Férias"" não poderá estar marcado em ""Base de cálculo de outras verbas"".")
            End If

            ' Rescisao_PD, like Salario_PD below, fails on any nonzero value and passes only on 0.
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

            If info.VerbaInss_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""INSS"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            If info.VerbaIrrf_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""IRRF"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            If info.Salario_PD <> 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Salário"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            If info.VerbaIrrfPlr_PD = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""IRRF PLR"" não poderá estar marcado em ""Tipo de rubrica"".")
            End If

            ' Unlike the other numeric checks, this one fails only on the value 1. Values such as
            ' 0 or 2 pass, and the message asks for the option to be marked.
            If info.VerbaDec_PD = 1 Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""13º salário"" deve estar marcado em ""Tipo de rubrica"".")
            End If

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

            ' Retencao_PD being True fails, the same as DiasTrab_PD.
            If info.Retencao_PD = True Then
                resultado.Sucesso = False
                resultado.AddMensagem("O parâmetro ""Gerar processo de pagamento"" não poderá estar marcado.")
            End If

            ' Returned whether or not a check failed. A caller must test Sucesso, because failures
            ' are not thrown.
            Return resultado

        Catch

            ' Any exception, for example from reading a property of a null info, propagates
            ' unchanged.
            Throw
        End Try
    End Function

End Class
