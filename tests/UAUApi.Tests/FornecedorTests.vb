Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class FornecedorTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The quality-system suppliers of the company asked, not those of another company.</summary>
    <Fact>
    Public Sub FornecedoresSGQVemDaEmpresa()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7000, 'Areial Sete'), (7001, 'Brita Sete')")
        api.Executar("INSERT INTO PesSGQ (CodPessoas_pes, Emp_pes, QualiFor_pes, Fornecedor_pes) VALUES (7000, 7000, 1, 1), (7001, 7001, 1, 1)")

        Dim linhas = JArray.Parse(api.Postar("Fornecedor/ConsultarFornecedoresSGQ", "{""cod_empresa"":""7000""}"))(0)("PesSGQ").Skip(1)

        Assert.Equal({"7000 Areial Sete"}, linhas.Select(Function(l) $"{l("Cod_pes")} {l("Nome_pes")}"))
    End Sub
End Class
