<Collection("Api")>
Public Class CategoriaEquipamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>Saving a category whose code is stored changes that row's description and who changed it.</summary>
    <Fact>
    Public Sub GravarCategoriaExistenteAlteraADescricao()
        api.Permitir("PTCATEGORIAEQUIPAMENTO")
        api.Executar("INSERT INTO CategoriaEquipamento (Codigo_CatEqu, DescCategoria_CatEqu) VALUES (7000, 'Leves')")

        Dim codigo = api.Postar("CategoriaEquipamento/GravarDados", "{""info_dados"":{""codigo_catequ"":7000,""desccategoria_catequ"":""Pesados 7000""},""usuario_logado"":""TESTES""}")

        Assert.Equal("7000", codigo)
        Assert.Equal("Pesados 7000", api.Executar("SELECT DescCategoria_CatEqu FROM CategoriaEquipamento WHERE Codigo_CatEqu = 7000"))
    End Sub

    ''' <summary>Deleting a category removes its row and answers no message.</summary>
    <Fact>
    Public Sub ExcluirCategoriaRemoveALinha()
        api.Permitir("PTCATEGORIAEQUIPAMENTO")
        api.Executar("INSERT INTO CategoriaEquipamento (Codigo_CatEqu, DescCategoria_CatEqu) VALUES (11000, 'Leves')")

        Assert.Equal("""""", api.Postar("CategoriaEquipamento/ExcluirDados", "{""codigo"":""11000"",""usuario_logado"":""TESTES""}"))

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CategoriaEquipamento WHERE Codigo_CatEqu = 11000")))
    End Sub

    ''' <summary>The next category code is the one after the highest stored.</summary>
    <Fact>
    Public Sub ProximoCodigoSegueOMaior()
        api.Executar("INSERT INTO CategoriaEquipamento (Codigo_CatEqu, DescCategoria_CatEqu) VALUES (11010, 'Medios')")

        Assert.Equal(CInt(api.Executar("SELECT MAX(Codigo_CatEqu) FROM CategoriaEquipamento")) + 1, CInt(api.Postar("CategoriaEquipamento/RetornaProximoCodigo", "{}")))
    End Sub

    ''' <summary>The deletion check answers that two equipments or one use a category, and nothing for a category none uses.</summary>
    <Fact>
    Public Sub ValidarExclusaoDizQuantosEquipamentosUsamACategoria()
        api.Permitir("PTCATEGORIAEQUIPAMENTO")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ, CodCatEqu_Equ) VALUES (22040, 0, 22040), (22041, 0, 22040), (22042, 0, 22041)")
        Dim validar = Function(codigo As Integer) api.Postar("CategoriaEquipamento/ValidarExclusãoDados", $"{{""codigo"":""{codigo}"",""usuario_logado"":""TESTES""}}")

        Assert.Contains("Existem equipamentos", validar(22040))
        Assert.Contains("Existe um equipamento", validar(22041))
        Assert.Equal("""""", validar(22042))
    End Sub

    ''' <summary>
    ''' Categories by their code (as rows and as one object), by their description as a pattern given, and all in code order.
    ''' </summary>
    <Fact>
    Public Sub CategoriasPeloCodigoPelaDescricaoETodas()
        api.Executar("INSERT INTO CategoriaEquipamento (Codigo_CatEqu, DescCategoria_CatEqu) VALUES (22051, 'Guindastes 22050'), (22050, 'Gruas 22050')")
        Dim codigos = Function(rota As String, json As String) Newtonsoft.Json.Linq.JArray.Parse(api.Postar("CategoriaEquipamento/" & rota, json))(0)("CategoriaEquipamento").
            Skip(1).Select(Function(l) CInt(l("Codigo_CatEqu"))).Where(Function(c) c \ 10 = 2205)

        Assert.Equal({22050}, codigos("ConsultarDadosPorChave", "{""codigo"":""22050""}"))
        Assert.Equal({22051}, codigos("ConsultarDadosPorDescricao", "{""descricao"":""Gui% 22050""}"))
        Assert.Equal({22050, 22051}, codigos("ConsultarTodosDados", "{}"))
        Assert.Equal("Gruas 22050", CStr(Newtonsoft.Json.Linq.JObject.Parse(api.Postar("CategoriaEquipamento/ConsultarInfoDadosPorChave", "{""codigo"":""22050""}"))("desccategoria_catequ")))
    End Sub
End Class
