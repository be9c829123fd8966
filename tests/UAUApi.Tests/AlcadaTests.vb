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

    ''' <summary>
    ''' The work's own limit is taken before the company-wide one; with no limit stored, a fine discount on
    ''' standalone slips (24) is refused with 100 as the limit while a payment request (1) passes; a receipt discount
    ''' (22) with a value limit compares the amount itself.
    ''' </summary>
    <Fact>
    Public Sub AlcadaDaObraAntesDaEmpresaESemLimiteCadastrado()
        api.Executar("INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc, Obra_alc, TipoValor_alc) VALUES (31200, 'U31200', 18, 250, NULL, NULL), (31200, 'U31200', 18, 100, 'O3120', NULL), (31200, 'U31200', 22, 50, NULL, 1)")
        Dim validar = Function(tipo As Integer, valor As Integer, obra As String) CDbl(api.Postar("Alcada/ValidaValorDesconto",
            $"{{""i_empresa"":31200,""slogin_usr"":""U31200"",""tp_alcada"":{tipo},""dvlr_informado"":{valor},""sObra"":""{obra}""}}"))

        Assert.Equal({100.0, 100.0, 0.0, 50.0, 0.0}, {validar(18, 150, "O3120"), validar(24, 1, ""), validar(1, 99999, ""), validar(22, 60, ""), validar(22, 40, "")})
    End Sub

    ''' <summary>A type sent by its name in the request's enum is checked against the stored limit of that type (DescontoNormal, 18).</summary>
    <Fact>
    Public Sub TipoEnviadoPeloNomeUsaOLimiteDoMesmoTipo()
        api.Executar("INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc) VALUES (32759, 'U32759', 18, 250)")
        Dim resposta = api.Postar("Alcada/ValidaValorDesconto", "{""i_empresa"":32759,""slogin_usr"":""U32759"",""tp_alcada"":""DescontoNormal"",""dvlr_informado"":300,""sObra"":""""}")
        Assert.Equal(250.0, CDbl(resposta))
    End Sub
End Class
