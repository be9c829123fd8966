Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class PessoasTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The quick search finds the people whose name (or e-mail, document, address) holds the term.</summary>
    <Fact>
    Public Sub BuscaRapidaTrazAsPessoasCujoNomeContemOTermo()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (601, 'Ana Quintela', 0), (602, 'Bruno Lima', 0), (603, 'Carla Quintela', 1)")

        Dim linhas = JArray.Parse(api.Postar("Pessoas/BuscaRapidaPes", "{""valor"": ""quintela""}"))(0)("Table").Skip(1)
        Assert.Equal({"601", "603"}, linhas.Select(Function(l) CStr(l("Cod_pes"))))
    End Sub

    ''' <summary>
    ''' A new natural person is saved under the next code, which the answer hands back, with its individual data.
    ''' </summary>
    <Fact>
    Public Sub PessoaFisicaGravadaRecebeCodigoNovoComSeusDados()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('CADPES', 'Cadastro')")
        ' The next code is the highest one plus one: with no person at all there is none.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (604, 'Davi Mota')")
        Dim corpo = "{""info_pes"":{""cod_pes"":0,""nome_pes"":""Elisa Rocha"",""tipo_pes"":0,""cpf_pes"":""86288366757"",""status_pes"":1," &
            """dtnasc_pes"":""1992-03-04"",""dtcad_pes"":""2024-01-10"",""usrcad_pes"":""CADPES"",""atinat_pes"":0," &
            """cadastradoprefeituragyn_pes"":false,""habilitadoriscosacado_pes"":false},""info_pesfis"":{""cod_pf"":0,""sexo_pf"":1,""estciv_pf"":0}}"
        Dim texto = api.Postar("Pessoas/GravarPessoa", corpo)

        Dim codigo = JObject.Parse(texto).Value(Of Integer)("CodigoPessoa")
        Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
        Assert.Equal("Elisa Rocha", api.Executar($"SELECT Nome_pes FROM Pessoas WHERE Cod_pes = {codigo} AND Cpf_pes = '86288366757'"))
        Assert.Equal(1, CInt(api.Executar($"SELECT Sexo_pf FROM PesFis WHERE Cod_pf = {codigo}")))
    End Sub
End Class
