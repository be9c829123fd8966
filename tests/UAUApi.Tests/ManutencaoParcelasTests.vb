<Collection("Api")>
Public Class ManutencaoParcelasTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>100 less 10 of discounts in 3 instalments 30 days apart: the first carries the discounts back.</summary>
    <Fact>
    Public Sub ParcelasSimuladas()
        Dim parcelas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("ManutencaoParcelas/SimularParcelas", "{""valor_processo"":100,""valor_acrescimos"":0,""valor_descontos"":10,""data_base"":""2024-03-01"",""qtde_parcelas"":3,""ervalo"":30}")).Skip(1)
        Assert.Equal({"01/03/2024 40", "31/03/2024 30", "30/04/2024 30"}, parcelas.Select(Function(p) $"{p("vencimento")} {CDbl(p("valorParcela"))}"))
    End Sub

    ''' <summary>A company whose fiscal activities were closed for good gets the closing's message.</summary>
    <Fact>
    Public Sub CaixaDeEmpresaEncerradaDaAMensagem()
        api.Executar("INSERT INTO FechaFiscal (Empresa_Fef, Tipo_Fef, Data_Fef, Status_Fef, ContabilSocietario_fef, EncerramentoAtividade_fef) VALUES (29700, 2, '2020-12-31', 1, 0, 1)")
        Assert.Contains("encerramento fiscal", api.Postar("ManutencaoParcelas/FechouCaixaContabil", "{""empresa"":29700,""data_vencimento"":""2024-07-10""}"))
    End Sub

    ''' <summary>A user with the right to execute FIDATAPROC gets the due date back as sent.</summary>
    <Fact>
    Public Sub VencimentoMantidoComPermissao()
        api.Permitir("FIDATAPROC")
        api.Executar("UPDATE UsrProg SET Atrib_up = 382 WHERE User_up = 'TESTES' AND Prog_up = 'FIDATAPROC'")
        Assert.Contains("2024-07-10", api.Postar("ManutencaoParcelas/ValidarDataVencimento", "{""empresa"":29701,""obra"":""O29701"",""data_vencimento"":""2024-07-10""}"))
    End Sub

    ''' <summary>The active CAPs of either type come back; an inactive one is left out.</summary>
    <Fact>
    Public Sub CapsAtivos()
        api.Executar("INSERT INTO CAP (Codigo_cger, Desc_cger, TipoCap_Cger, AtInat_cger) VALUES ('CAP29702A', 'Geral 29702', 0, 0), ('CAP29702B', 'Acrescimo 29702', 1, 0), ('CAP29702C', 'Inativo 29702', 0, 1)")
        Dim caps = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("ManutencaoParcelas/ConsultarCap", "")).Skip(1).Select(Function(c) CStr(c("Codigo_cger")))
        Assert.Equal({"CAP29702A", "CAP29702B"}, caps.Where(Function(c) c.StartsWith("CAP29702")).OrderBy(Function(c) c))
    End Sub
End Class
