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

        Dim codigo = api.Postar("CorEquipamento/GravarDados", "{""info_dados"":{""codigo_corequ"":7000,""desccor_corequ"":""Amarelo 7000""},""usuario_logado"":""""}")

        Assert.Equal("7000", codigo)
        Assert.Equal("Amarelo 7000", api.Executar("SELECT DescCor_CorEqu FROM CorEquipamento WHERE Codigo_CorEqu = 7000"))
    End Sub

    ''' <summary>Deleting a colour removes its row and answers no message.</summary>
    <Fact>
    Public Sub ExcluirCorRemoveALinha()
        api.Permitir("PTCOREQUIPAMENTO")
        api.Executar("INSERT INTO CorEquipamento (Codigo_CorEqu, DescCor_CorEqu) VALUES (11000, 'Verde')")

        Assert.Equal("""""", api.Postar("CorEquipamento/ExcluirDados", "{""codigo"":""11000"",""usuario_logado"":""""}"))

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CorEquipamento WHERE Codigo_CorEqu = 11000")))
    End Sub

    ''' <summary>The next colour code is the one after the highest stored.</summary>
    <Fact>
    Public Sub ProximoCodigoSegueOMaior()
        api.Executar("INSERT INTO CorEquipamento (Codigo_CorEqu, DescCor_CorEqu) VALUES (11010, 'Cinza')")

        Assert.Equal(CInt(api.Executar("SELECT MAX(Codigo_CorEqu) FROM CorEquipamento")) + 1, CInt(api.Postar("CorEquipamento/RetornaProximoCodigo", "{}")))
    End Sub
End Class
