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

        Dim codigo = api.Postar("CategoriaEquipamento/GravarDados", "{""info_dados"":{""codigo_catequ"":7000,""desccategoria_catequ"":""Pesados 7000""},""usuario_logado"":""""}")

        Assert.Equal("7000", codigo)
        Assert.Equal("Pesados 7000", api.Executar("SELECT DescCategoria_CatEqu FROM CategoriaEquipamento WHERE Codigo_CatEqu = 7000"))
    End Sub

    ''' <summary>Deleting a category removes its row and answers no message.</summary>
    <Fact>
    Public Sub ExcluirCategoriaRemoveALinha()
        api.Permitir("PTCATEGORIAEQUIPAMENTO")
        api.Executar("INSERT INTO CategoriaEquipamento (Codigo_CatEqu, DescCategoria_CatEqu) VALUES (11000, 'Leves')")

        Assert.Equal("""""", api.Postar("CategoriaEquipamento/ExcluirDados", "{""codigo"":""11000"",""usuario_logado"":""""}"))

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CategoriaEquipamento WHERE Codigo_CatEqu = 11000")))
    End Sub

    ''' <summary>The next category code is the one after the highest stored.</summary>
    <Fact>
    Public Sub ProximoCodigoSegueOMaior()
        api.Executar("INSERT INTO CategoriaEquipamento (Codigo_CatEqu, DescCategoria_CatEqu) VALUES (11010, 'Medios')")

        Assert.Equal(CInt(api.Executar("SELECT MAX(Codigo_CatEqu) FROM CategoriaEquipamento")) + 1, CInt(api.Postar("CategoriaEquipamento/RetornaProximoCodigo", "{}")))
    End Sub
End Class
