<Collection("Api")>
Public Class CorEquipamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>Saving a colour whose code is stored changes that row's description.</summary>
    <Fact>
    Public Sub GravarCorExistenteAlteraADescricao()
        api.Permitir("PTCOREQUIPAMENTO")
        api.Executar("INSERT INTO CorEquipamento (Codigo_CorEqu, DescCor_CorEqu) VALUES (7000, 'Azul')")

        Dim codigo = api.Postar("CorEquipamento/GravarDados", "{""info_dados"":{""codigo_corequ"":7000,""desccor_corequ"":""Amarelo 7000""},""usuario_logado"":""TESTES""}")

        Assert.Equal("7000", codigo)
        Assert.Equal("Amarelo 7000", api.Executar("SELECT DescCor_CorEqu FROM CorEquipamento WHERE Codigo_CorEqu = 7000"))
    End Sub

    ''' <summary>Deleting a colour removes its row and answers no message.</summary>
    <Fact>
    Public Sub ExcluirCorRemoveALinha()
        api.Permitir("PTCOREQUIPAMENTO")
        api.Executar("INSERT INTO CorEquipamento (Codigo_CorEqu, DescCor_CorEqu) VALUES (11000, 'Verde')")

        Assert.Equal("""""", api.Postar("CorEquipamento/ExcluirDados", "{""codigo"":""11000"",""usuario_logado"":""TESTES""}"))

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CorEquipamento WHERE Codigo_CorEqu = 11000")))
    End Sub

    ''' <summary>The next colour code is the one after the highest stored.</summary>
    <Fact>
    Public Sub ProximoCodigoSegueOMaior()
        api.Executar("INSERT INTO CorEquipamento (Codigo_CorEqu, DescCor_CorEqu) VALUES (11010, 'Cinza')")

        Assert.Equal(CInt(api.Executar("SELECT MAX(Codigo_CorEqu) FROM CorEquipamento")) + 1, CInt(api.Postar("CorEquipamento/RetornaProximoCodigo", "{}")))
    End Sub

    ''' <summary>The deletion check answers that two equipments or one use a colour, and nothing for a colour none uses.</summary>
    <Fact>
    Public Sub ValidarExclusaoDizQuantosEquipamentosUsamACor()
        api.Permitir("PTCOREQUIPAMENTO")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ, CodCorEqu_Equ) VALUES (22060, 0, 22060), (22061, 0, 22060), (22062, 0, 22061)")
        Dim validar = Function(codigo As Integer) api.Postar("CorEquipamento/ValidarExclusãoDados", $"{{""codigo"":""{codigo}"",""usuario_logado"":""TESTES""}}")

        Assert.Contains("Existem equipamentos", validar(22060))
        Assert.Contains("Existe um equipamento", validar(22061))
        Assert.Equal("""""", validar(22062))
    End Sub

    ''' <summary>Colours by their code (as rows and as one object), by any part of their description in code order, and all in code order.</summary>
    <Fact>
    Public Sub CoresPeloCodigoPelaDescricaoETodas()
        api.Executar("INSERT INTO CorEquipamento (Codigo_CorEqu, DescCor_CorEqu) VALUES (22072, 'Vermelho 22070'), (22071, 'Verde 22070'), (22070, 'Azul 22070')")
        Dim codigos = Function(rota As String, json As String) Newtonsoft.Json.Linq.JArray.Parse(api.Postar("CorEquipamento/" & rota, json))(0)("CorEquipamento").
            Skip(1).Select(Function(l) CInt(l("Codigo_CorEqu"))).Where(Function(c) c \ 10 = 2207)

        Assert.Equal({22070}, codigos("ConsultarDadosPorChave", "{""codigo"":""22070""}"))
        Assert.Equal({22071, 22072}, codigos("ConsultarDadosPorDescricao", "{""descricao"":""er""}"))
        Assert.Equal({22070, 22071, 22072}, codigos("ConsultarTodosDados", "{}"))
        Assert.Equal("Azul 22070", CStr(Newtonsoft.Json.Linq.JObject.Parse(api.Postar("CorEquipamento/ConsultarInfoDadosPorChave", "{""codigo"":""22070""}"))("desccor_corequ")))
    End Sub
End Class
