' Passes the stock requisition, user name and seApontaSI flag unchanged to a new
' Suprimentos.GerAplicacaoEstoque and returns that object's ResultadoExecucao as is.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque.DTOs
Imports Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.DTOs

Namespace MobileIntegration.AplicacaoMaterial

    <Runtime.InteropServices.ComVisible(False)>
    Public Class AplicacaoMaterialIntegration

        Public Function GerarAplicacaoMaterial(requisicao As RequisicaoEstoqueDTO, usuario As String, seApontaSI As Boolean) As ResultadoExecucao
            Try
                Dim resultado = New ResultadoExecucao With {
                    .Sucesso = True
                }
                Dim integracao = New Suprimentos.GerAplicacaoEstoque
                Return integracao.GerarAplicacaoMaterial(requisicao, usuario, seApontaSI)

            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace, so
                ' callers see the inner failure directly.
                Throw
            End Try
        End Function


    End Class
End Namespace
