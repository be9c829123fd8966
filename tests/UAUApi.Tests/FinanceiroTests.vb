Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class FinanceiroTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The banks with an active account of the company that the user is not barred from.</summary>
    <Fact>
    Public Sub BancosDaEmpresaSemContaRestritaAoUsuario()
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (7000, 'Banco Sete'), (7001, 'Banco Restrito'), (7002, 'Banco Inativo')")
        api.Executar("INSERT INTO CCorrente (Numero_banco, Conta_banco, Empresa_banco, AtInat_banco) VALUES (7000, 'C7000', 7000, 0), (7001, 'C7001', 7000, 0), (7002, 'C7002', 7000, 1)")
        api.Executar("INSERT INTO BancoContaUsuarios (Empresa_BcoCont, Conta_BcoCont, Banco_BcoCont, Usuario_BcoCont) VALUES (7000, 'C7001', 7001, 'U7000')")

        Dim bancos = JArray.Parse(api.Postar("Financeiro/ConsultarBancosPorEmpresaUsuario", "{""usuarioLogado"":""U7000"",""empresas"":[7000]}"))

        Assert.Equal({"7000 Banco Sete"}, bancos.Select(Function(b) $"{b("Numero_banco")} {b("Nome_banco")}"))
    End Sub
End Class
