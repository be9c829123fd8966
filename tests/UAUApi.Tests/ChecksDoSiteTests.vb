Imports System.Net

''' <summary>The site as start.sh starts it, behind AutenticadorHandler and GlobalFilter: no token can be made or read here.</summary>
Public Class ChecksDoSiteTests

    ''' <summary>A request with no token is refused by the filter; one whose token can't be read, by the handler.</summary>
    <Fact>
    Public Sub PedidoSemTokenOuComTokenIlegivelERecusado()
        Using site As New ApiFixture(comOsChecks:=True)
            Dim pedir = Function(token As String)
                            Dim pedido As New HttpRequestMessage(HttpMethod.Post, "api/v1/Obras/ConsultarObraPorChave") With {
                                .Content = New StringContent("{""empresa"":1,""obra"":""A""}", Text.Encoding.UTF8, "application/json")}
                            If token IsNot Nothing Then pedido.Headers.TryAddWithoutValidation("Authorization", token)
                            Return site.Cliente.SendAsync(pedido).Result
                        End Function

            Dim semToken = pedir(Nothing)
            Assert.Equal(HttpStatusCode.BadRequest, semToken.StatusCode)
            Assert.Contains("Erro na verificação do token.", semToken.Content.ReadAsStringAsync().Result)

            Dim ilegivel = pedir("abc.def")
            Assert.Equal(HttpStatusCode.Unauthorized, ilegivel.StatusCode)
            Assert.Contains("O token de autenticação informado é inválido, expirou ou não é válido para esta API!", ilegivel.Content.ReadAsStringAsync().Result)
        End Using
    End Sub
End Class
