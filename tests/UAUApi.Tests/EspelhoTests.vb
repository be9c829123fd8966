Imports System.Net

<Collection("Api")>
Public Class EspelhoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The mirror's data lists the units the condition picks, with the product's active flag.</summary>
    <Fact>
    Public Sub BuscaDadosEspelhoListaAsUnidades()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Vendido_unid, Identificador_unid) VALUES (57430, 'E5743', 57430, 1, 0, 'A-57430')")

        Dim texto = api.Postar("Espelho/BuscaDadosEspelho", "{""campos_person"":""Qtde_unid"",""ordena_person"":""Qtde_unid"",""where_campos"":""Empresa_unid = 57430"",""status_per"":""0""}")

        Assert.Contains("A-57430", texto)
    End Sub

    ''' <summary>A unit is found by company, product and work.</summary>
    <Fact>
    Public Sub UnidadePorChaveEObra()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Identificador_unid) VALUES (5731, 'E5743', 57431, 1, 'A-57431')")

        Assert.Contains("A-57431", api.Postar("Espelho/ConsultarUnidadePorChaveEObra", "{""empresa"":5731,""produto"":57431,""obra"":""E5743""}"))
    End Sub

    ''' <summary>The active products with units in the work are listed.</summary>
    <Fact>
    Public Sub ProdutosComPersonalizacao()
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc, AtInat_psc) VALUES (57432, 'Torre 57432', 0)")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid) VALUES (57432, 'E5743', 57432, 1)")

        Assert.Contains("Torre 57432", api.Postar("Espelho/ConsultarProdutosComPersonalizacao", "{""empresa"":57432,""obra"":""E5743""}"))
    End Sub

    ''' <summary>The seller's active reservation of the unit is returned.</summary>
    <Fact>
    Public Sub ReservaDoVendedor()
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Vendedor_rsv, Status_rsv, Num_rsv) VALUES (5743, 57433, 1, 57433, 1, 57433)")

        Assert.Contains("57433", api.Postar("Espelho/ConsultarReservaVendedor", "{""empresa"":5743,""num_prod"":57433,""num_per"":1,""vendedor"":57433}"))
    End Sub

    ''' <summary>The block of the unit is returned with its delivery data.</summary>
    <Fact>
    Public Sub DadosEntregaPersonalizacao()
        api.Executar("INSERT INTO ObraBlocoEtapa (Empresa_obe, Obra_obe, Num_obe, Descr_obe) VALUES (5744, 'E5743', 1, 'Bloco 57434')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, NumObe_unid) VALUES (5744, 'E5743', 57434, 1, 1)")

        Assert.Contains("Bloco 57434", api.Postar("Espelho/ConsultarDadosEntregaPersonalizacao", "{""empresa"":5744,""num_prod"":57434,""num_per"":1}"))
    End Sub

    ''' <summary>A mirror's configuration is read by company, product and number.</summary>
    <Fact>
    Public Sub ConfigEspelhosVenda()
        api.Executar("INSERT INTO UnidadeEspelho (Empresa_une, NumProd_une, Num_une, Descr_une) VALUES (5745, 57435, 1, 'Espelho 57435')")

        Assert.Contains("Espelho 57435", api.Postar("Espelho/ConsultarConfigEspelhosVenda", "{""empresa"":5745,""num_produto"":57435,""num_espelho"":1}"))
    End Sub

    ''' <summary>The portal's image date takes the mirror's image date.</summary>
    <Fact>
    Public Sub DataImgUauWebAtualizada()
        api.Executar("INSERT INTO UnidadeEspelho (Empresa_une, NumProd_une, Num_une, DataImg_une) VALUES (5746, 57436, 1, '2024-03-05')")

        api.Postar("Espelho/AtualizarDataImgUauWeb", "{""empresa"":5746,""num_produto"":57436,""num_espelho"":1}")

        Assert.Equal(New Date(2024, 3, 5), CDate(api.Executar("SELECT DataImgPortal_une FROM UnidadeEspelho WHERE Empresa_une = 5746")))
    End Sub

    ''' <summary>A unit that no sale holds has no client.</summary>
    <Fact>
    Public Sub ClienteUnidSemVenda()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid) VALUES (5747, 'E5743', 57437, 1)")

        Assert.Equal("""""", api.Postar("Espelho/ConsultarClienteUnid", "{""empresa"":""5747"",""obra"":""E5743"",""cod_prod"":""57437"",""cod_person"":""1"",""usuario_logado"":""TESTES""}"))
    End Sub

    ''' <summary>An unsold unit for sale is worth its quantity times the minimum price.</summary>
    <Fact>
    Public Sub CalculoVGVDeUnidadeNaoVendida()
        Assert.Equal("300000.0", api.Postar("Espelho/CalculoVGV", "{""empresa"":5748,""cod_prod"":57438,""num_per"":1,""tipo_contrato"":0,""vendido"":0,""preco_min"":150000,""quantid"":2}"))
    End Sub

    ''' <summary>The units the WHERE picks are listed.</summary>
    <Fact>
    Public Sub UnidadesDeAcordoComWhere()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Identificador_unid) VALUES (5749, 'E5743', 57439, 1, 'A-57439')")

        Assert.Contains("A-57439", api.Postar("Espelho/BuscaUnidadesDeAcordoComWhere", "{""where"":""WHERE Empresa_unid = 5749"",""retorna_venda"":false}"))
    End Sub

    ''' <summary>The units the WHERE picks are listed in detail.</summary>
    <Fact>
    Public Sub UnidadesDeAcordoComWhereDetalhado()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Identificador_unid) VALUES (5750, 'E5743', 57440, 1, 'A-57440')")

        Assert.Contains("A-57440", api.Postar("Espelho/BuscaUnidadesDeAcordoComWhereDetalhado", "{""where"":""WHERE Empresa_unid = 5750"",""retorna_venda"":false,""data_tabela_preco"":""2024-01-01""}"))
    End Sub

    ''' <summary>A unit's custom field takes the value sent.</summary>
    <Fact>
    Public Sub CamposCustomizadosAtualizados()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid) VALUES (5751, 'E5743', 57441, 1)")

        api.Postar("Espelho/AtualizarCamposCustomizados", "{""campos_custom"":{""ListChavesUnid"":[{""Empresa"":5751,""Obra"":""E5743"",""Produto"":57441,""CodPerson"":1}],""ListValoresUnid"":[{""CampoCustom"":""C1_unid"",""CampoCustomValor"":""Vista mar""}]}}")

        Assert.Equal("Vista mar", api.Executar("SELECT C1_unid FROM UnidadePer WHERE Empresa_unid = 5751"))
    End Sub

    ''' <summary>A unit is read by its key with the right to include or inactivate products (GEPRDSRV).</summary>
    <Fact>
    Public Sub UnidadePerPorChave()
        api.Permitir("GEPRDSRV")
        api.Executar("UPDATE UsrProg SET Atrib_up = Atrib_up | 512 WHERE User_up = 'TESTES' AND Prog_up = 'GEPRDSRV'")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (5752, 'E5743', 'TESTES')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Identificador_unid, Codigo_unid) VALUES (5752, 'E5743', 57442, 1, 'A-57442', 'P1')")

        Assert.Contains("A-57442", api.Postar("Espelho/ConsultarUnidadePerPorChave", "{""codigoEmpresa"":5752,""codigoProduto"":57442,""numeroPersonalizacao"":1}"))
    End Sub

    ''' <summary>A unit for sale (0) put in settlement (7) takes the new status with the right to join, apportion and renegotiate (GEPERPROD).</summary>
    <Fact>
    Public Sub StatusDaUnidadeAlterado()
        api.Permitir("GEPERPROD")
        api.Executar("UPDATE UsrProg SET Atrib_up = Atrib_up | 1024 WHERE User_up = 'TESTES' AND Prog_up = 'GEPERPROD'")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (5753, 'E5743', 'TESTES')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Vendido_unid, NumCategStatus_unid) VALUES (5753, 'E5743', 57443, 1, 0, 0)")

        api.Postar("Espelho/AlterarStatusUnidade", "{""codigoEmpresa"":5753,""codigoProduto"":57443,""numeroPersonalizacao"":1,""novoStatusUnidade"":7,""motivoAlteracao"":""Acerto""}")

        Assert.Equal(7, CInt(api.Executar("SELECT Vendido_unid FROM UnidadePer WHERE Empresa_unid = 5753")))
    End Sub

    ''' <summary>An unsold unit's key delivery date is changed with the right to grant (GEPERPROD) and to include on GEPERPRODENTCHAVES.</summary>
    <Fact>
    Public Sub DataEntregaChavesAlterada()
        api.Permitir("GEPERPROD")
        api.Permitir("GEPERPRODENTCHAVES")
        api.Executar("UPDATE UsrProg SET Atrib_up = Atrib_up | 2048 WHERE User_up = 'TESTES' AND Prog_up = 'GEPERPROD'")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (5754, 'E5743', 'TESTES')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Vendido_unid) VALUES (5754, 'E5743', 57444, 1, 0)")

        api.Postar("Espelho/AlterarDataEntregaChavesUnidade", "{""codigoEmpresa"":5754,""codigoProduto"":57444,""numeroPersonalizacao"":1,""dataEntregaChaves"":""2025-06-30""}")

        Assert.Equal(New Date(2025, 6, 30), CDate(api.Executar("SELECT DataEntregaChaves_unid FROM UnidadePer WHERE Empresa_unid = 5754")))
    End Sub

    ''' <summary>The mirrors of the companies the user works in are listed.</summary>
    <Fact>
    Public Sub EspelhosVendaDoUsuario()
        api.Executar("INSERT INTO UnidadeEspelho (Empresa_une, NumProd_une, Num_une, Descr_une) VALUES (5755, 57445, 1, 'Espelho 57445')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (5755, 'E5743', 'U57445')")

        Assert.Contains("Espelho 57445", api.Postar("Espelho/ConsultarEspelhosVenda", "{""usuario_logado"":""U57445""}"))
    End Sub

    ''' <summary>The product's units are listed with their prices.</summary>
    <Fact>
    Public Sub PersonalizacoesComPrecos()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Vendido_unid, Identificador_unid, ValPreco_unid) VALUES (5756, 'E5743', 57446, 1, 0, 'A-57446', 250000)")

        Assert.Contains("A-57446", api.Postar("Espelho/ConsultarPersonalizacoesComPrecos", "{""usuario"":""TESTES"",""empresa"":5756,""num_produto"":57446,""cod_obra"":""E5743"",""tipo_contrato"":0,""datatabela_preco"":""2024-01-01""}"))
    End Sub

    ''' <summary>A unit for sale's lowest price is its share of the unit's price.</summary>
    <Fact>
    Public Sub MenorPrecoDaPersonalizacao()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, ValPreco_unid) VALUES (5757, 'E5743', 57447, 1, 1000)")

        Assert.Equal("150.0", api.Postar("Espelho/RetornarMenorPrecoPerson", "{""tipoContrato"":0,""codProduto"":57447,""numeroPerson"":1,""empresa"":5757,""dataCategPrecoProduto"":""2024-01-01"",""porcPrecoMinimo"":15}"))
    End Sub
End Class
