' Validates a ProvDescInfo against the rules for one rubric: calculation type 0 or 1, the single
' allowed nature code, the single allowed INSS incidence code, and Tipo "I". Every check runs, and
' each failure sets Sucesso False and adds a message.
Imports Talledex.UAU.Repositorio
Public Class ValidarEvento3018
    Implements IValidacaoProvDesc

    ''' <summary>
    ''' Builds a new array on each read, so changing a returned array does not affect the allowed
    ''' codes seen later.
    ''' </summary>
    Public ReadOnly Property CodigosReferenciaIncidenciaINSSRubrica3018 As String()
        Get
            Return New String() {"51"}
        End Get
    End Property


    Public ReadOnly Property NaturezasValidasRubrica3018 As String()
        Get
            Return New String() {"9933"}
        End Get
    End Property

    Public Function ExecutarValidacao(info As ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao

        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True

            With info
                If Not .TipoCalculo_PD = 0 AndAlso _
                    Not info.TipoCalculo_PD = 1 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("O parâmetro ""Tipo de cálculo"" não pode ser diferente de 0 - Remuneração ou 1 - Salário nominal.")
                End If
                ' Contains does an exact string match, so a code with extra spaces fails. The
                ' description lookup runs only when the check fails.
                If Not NaturezasValidasRubrica3018.Contains(.Natureza_PD) Then
                    resultado.Sucesso = False
                    resultado.AddMensagem($"O parâmetro ""Natureza da rubrica"" não pode ser diferente de {New GerTabelasESocial().RetornaDescricaoNaturezaRubrica(NaturezasValidasRubrica3018(0), True)}.")
                End If

                If Not CodigosReferenciaIncidenciaINSSRubrica3018.Contains(.CodIncINSS_PD) Then
                    resultado.Sucesso = False
                    ' With no last-item separator, this joins the codes with commas, which yields
                    ' 51 for the single code.
                    resultado.AddMensagem($"O parâmetro incidência da rubrica sobre ""INSS"" não pode ser diferente de {MensagemUtil.RetornarItensVetorSeparador(CodigosReferenciaIncidenciaINSSRubrica3018, ",")}.")
                End If
                If .Tipo_PD <> "I" Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("O parâmetro ""Tipo"" da rubrica não pode ser diferente de I - Informativa.")
                End If
            End With

            Return resultado
        Catch

            Throw
        End Try

    End Function

End Class
