Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class MarcaModeloTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The brands whose description fits the pattern given, not those whose code does.</summary>
    <Fact>
    Public Sub MarcasVemPelaDescricao()
        api.Executar("INSERT INTO MarcaModelo (Codigo_marc, Desc_marc) VALUES ('CAT2001', 'Caterpillar 2001'), ('KOM2001', 'Komatsu 2001')")

        Dim linhas = JArray.Parse(api.Postar("MarcaModelo/ConsultarMarcas", "{""tipo_consulta"":1,""filtro"":""Cater%2001""}"))(0)("MyTable").Skip(1)
        Assert.Equal({"CAT2001"}, linhas.Select(Function(l) CStr(l("Codigo_marc"))))
    End Sub

    ''' <summary>A brand saved as an inclusion (8) is added, saved as an alteration (16) is changed, and then deleted; one sent with its operation named (Inclusao) is added too.</summary>
    <Fact>
    Public Sub MarcaEIncluidaAlteradaEExcluida()
        For Each gravacao In {(8, "Volvo"), (16, "Volvo 11000")}
            api.Postar("MarcaModelo/GravarMarca", "{""tipo_operacao"":" & gravacao.Item1 & ",""dados_marca"":{""codigo_marc"":""M11000"",""desc_marc"":""" & gravacao.Item2 & """}}")
        Next
        Assert.Equal("Volvo 11000", CStr(api.Executar("SELECT Desc_marc FROM MarcaModelo WHERE Codigo_marc = 'M11000'")))

        api.Postar("MarcaModelo/ExcluirMarca", "{""codigo_marca"":""M11000""}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM MarcaModelo WHERE Codigo_marc = 'M11000'")))

        api.Postar("MarcaModelo/GravarMarca", "{""tipo_operacao"":""Inclusao"",""dados_marca"":{""codigo_marc"":""M65120"",""desc_marc"":""Liebherr""}}")
        Assert.Equal("Liebherr", CStr(api.Executar("SELECT Desc_marc FROM MarcaModelo WHERE Codigo_marc = 'M65120'")))
    End Sub

    ''' <summary>
    ''' A brand with no description is not saved and the answer says so; a brand linked to an asset, or with a
    ''' sub-item (a code under it after a dot), is not deleted and the answer lists the links.
    ''' </summary>
    <Fact>
    Public Sub MarcaSemDescricaoOuComVinculosRecusada()
        Dim semDescricao = api.Postar("MarcaModelo/GravarMarca", "{""tipo_operacao"":8,""dados_marca"":{""codigo_marc"":""M31200"",""desc_marc"":""""}}")
        api.Executar("INSERT INTO MarcaModelo (Codigo_marc, Desc_marc) VALUES ('M31201', 'Scania'), ('M31202', 'Iveco'), ('M31202.1', 'Iveco Daily')")
        api.Executar("INSERT INTO Patrimonio (Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, CodMarca_Pat) VALUES (31201, 'P3120', 'I31201', 'PAT31201', 'M31201')")
        Dim excluir = Function(marca As String) api.Cliente.PostAsync("api/v1/MarcaModelo/ExcluirMarca", New StringContent($"{{""codigo_marca"":""{marca}""}}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal("""O campo 'Descrição' deve ser informado. Verifique!""", semDescricao)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM MarcaModelo WHERE Codigo_marc = 'M31200'")))
        For Each caso In {({"M31201", "Empresa: 31201, Obra: P3120, Insumo: I31201, Patrimônio:PAT31201"}), ({"M31202", "Código: M31202.1, Descrição: Iveco Daily"})}
            Dim resposta = excluir(caso(0))
            Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
            Assert.EndsWith(caso(1), resposta.Content.ReadAsStringAsync().Result)
        Next
        Assert.Equal(3, CInt(api.Executar("SELECT COUNT(*) FROM MarcaModelo WHERE Codigo_marc LIKE 'M3120%'")))
    End Sub

    ''' <summary>A brand asked by code (0) is that code alone, not the codes under it; all brands (2) hold both.</summary>
    <Fact>
    Public Sub MarcasPorCodigoETodas()
        api.Executar("INSERT INTO MarcaModelo (Codigo_marc, Desc_marc) VALUES ('M31203', 'Fiat 31203'), ('M31203.1', 'Fiat Strada 31203')")
        Dim codigos = Function(tipo As Integer) JArray.Parse(api.Postar("MarcaModelo/ConsultarMarcas", $"{{""tipo_consulta"":{tipo},""filtro"":""M31203""}}"))(0)("MyTable").Skip(1).
            Select(Function(l) CStr(l("Codigo_marc"))).Where(Function(c) c.StartsWith("M31203"))

        Assert.Equal({"M31203"}, codigos(0))
        Assert.Equal({"M31203", "M31203.1"}, codigos(2).OrderBy(Function(c) c))
    End Sub

    ''' <summary>A brand with a comment of its own and no pending item is deleted.</summary>
    <Fact>
    Public Sub MarcaComComentarioESemPendenciaExcluida()
        api.Executar("INSERT INTO MarcaModelo (Codigo_marc, Desc_marc) VALUES ('M70000', 'Randon 70000')")
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com, Excluido_Com) VALUES ('CodGer 22-M70000', 'ANA', '2024-05-02', 0, '', '', 32765, 'Ver', 0)")

        api.Postar("MarcaModelo/ExcluirMarca", "{""codigo_marca"":""M70000""}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM MarcaModelo WHERE Codigo_marc = 'M70000'")))
    End Sub
End Class
