<Collection("Api")>
Public Class AlcadaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A discount within the user's company-wide limit answers 0; one above it answers the limit.</summary>
    <Fact>
    Public Sub DescontoAcimaDaAlcadaRespondeOLimite()
        api.Executar("INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc) VALUES (7000, 'U7000', 18, 250)")

        For Each caso In {({"100", "0"}), ({"300", "250"})}
            Dim resposta = api.Postar("Alcada/ValidaValorDesconto", "{""i_empresa"":7000,""slogin_usr"":""U7000"",""tp_alcada"":18,""dvlr_informado"":" & caso(0) & ",""sObra"":""""}")
            Assert.Equal(CDbl(caso(1)), CDbl(resposta))
        Next
    End Sub
End Class
