''' <summary>
''' Checks one rule for rubric 119. The result starts as a success and turns into a failure with one
''' message when Retencao_PD converts to True. The rubric code in that message is the GetHashCode of
''' the PensaoAlimenticiaFeriasFolha entry's Codigo. Exceptions are rethrown unchanged.
''' </summary>
Public Class ValidarEvento119
    Implements IValidacaoProvDesc

    Public Sub New()

    End Sub

    Public Function ExecutarValidacao(info As Repositorio.ProvDescInfo) As ResultadoExecucao Implements IValidacaoProvDesc.ExecutarValidacao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim proventoDesconto As New EnProventoDesconto()
            resultado.Sucesso = True
            If CBool(info.Retencao_PD) = True Then
                resultado.Sucesso = False
                resultado.AddMensagem(String.Format("O parâmetro 'Gerar processo de pagamento' para a rubrica {0} não poderá estar marcado.", proventoDesconto.PensaoAlimenticiaFeriasFolha.Codigo.GetHashCode))
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
