' Checks the quality-system supplier query. Rows are inserted straight into the database through
' the shared fixture, the route is posted with a company code, and the code and name of each
' returned row are compared. Each test uses its own codes, so rows left by other tests in the
' shared collection don't match.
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
        ' Emp_pes ties each person to a company of its own, so asking for 7000 must leave out 7001
        ' even though both are flagged as suppliers.
        api.Executar("INSERT INTO PesSGQ (CodPessoas_pes, Emp_pes, QualiFor_pes, Fornecedor_pes) VALUES (7000, 7000, 1, 1), (7001, 7001, 1, 1)")

        Dim linhas = JArray.Parse(api.Postar("Fornecedor/ConsultarFornecedoresSGQ", "{""cod_empresa"":""7000""}"))(0)("PesSGQ").Skip(1)

        Assert.Equal({"7000 Areial Sete"}, linhas.Select(Function(l) $"{l("Cod_pes")} {l("Nome_pes")}"))
    End Sub

    ''' <summary>A client or employee in the company's quality system is no supplier and is not listed.</summary>
    <Fact>
    Public Sub FornecedoresSGQSemQuemNaoEFornecedor()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (32650, 'Cimento Seis'), (32651, 'Cliente Seis'), (32652, 'Obreiro Seis')")
        ' All three people share company 32650, so only the flag columns tell them apart.
        api.Executar("INSERT INTO PesSGQ (CodPessoas_pes, Emp_pes, Fornecedor_pes, Cliente_pes, Funcionario_Pes) VALUES (32650, 32650, 1, 0, 0), (32651, 32650, 0, 1, 0), (32652, 32650, 0, 0, 1)")

        Dim linhas = JArray.Parse(api.Postar("Fornecedor/ConsultarFornecedoresSGQ", "{""cod_empresa"":""32650""}"))(0)("PesSGQ").Skip(1)

        Assert.Equal({"32650 Cimento Seis"}, linhas.Select(Function(l) $"{l("Cod_pes")} {l("Nome_pes")}"))
    End Sub
End Class
