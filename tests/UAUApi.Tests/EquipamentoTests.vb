Imports Newtonsoft.Json

<Collection("Api")>
Public Class EquipamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new vehicle or piece of equipment is saved with the fuel types it is given.</summary>
    <Fact>
    Public Sub EquipamentoNovoGravadoComSeusCombustiveis()
        api.Permitir("PTCADVEICEQUI")
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb, AtInat_TComb) VALUES ('D2005', 'Diesel', 1)")
        Dim combustiveis = "[{\""CombEquipamento\"":[{\""Codigo_TComb\"":\""System.String\"",\""Descricao_TComb\"":\""System.String\""},{\""Codigo_TComb\"":\""D2005\"",\""Descricao_TComb\"":\""Diesel\""}]}]"

        Dim texto = api.Postar("Equipamento/GravarDadosEquipamento", "{""info_equipamento"":{""numpat_equ"":2005,""tipocontrole_equ"":true," &
            """usralt_equ"":""TESTES"",""placa_equ"":""ABC2005""},""datasettipo_combustivel_json"":""" & combustiveis & """}")

        Assert.Equal("""""", texto)
        Assert.Equal("ABC2005", api.Executar("SELECT Placa_Equ FROM Equipamento WHERE NumPat_Equ = 2005"))
        Assert.Equal("D2005", api.Executar("SELECT CodTComb_Cequ FROM CombEquipamento WHERE NumPatEqu_Cequ = 2005"))
    End Sub

    ''' <summary>
    ''' An equipment's fuel types become those sent (the one left out is unlinked, the new one linked); one link is then
    ''' undone by itself, and deleting the equipment takes its remaining links with it.
    ''' </summary>
    <Fact>
    Public Sub CombustiveisVinculadosDesvinculadosEEquipamentoExcluido()
        api.Permitir("PTCADVEICEQUI")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (11030, 'EQP1103')")
        api.Executar("INSERT INTO CombEquipamento (NumPatEqu_Cequ, CodTComb_Cequ) VALUES (11030, 'A1103'), (11030, 'B1103')")
        Dim combustiveis = "[{\""CombEquipamento\"":[{\""Codigo_TComb\"":\""System.String\"",\""Descricao_TComb\"":\""System.String\""}," &
            "{\""Codigo_TComb\"":\""B1103\"",\""Descricao_TComb\"":\""Etanol\""},{\""Codigo_TComb\"":\""C1103\"",\""Descricao_TComb\"":\""Diesel\""}]}]"
        Dim vinculos = Function() String.Join(",", Enumerable.Range(0, CInt(api.Executar("SELECT COUNT(*) FROM CombEquipamento WHERE NumPatEqu_Cequ = 11030"))).
            Select(Function(i) CStr(api.Executar($"SELECT CodTComb_Cequ FROM CombEquipamento WHERE NumPatEqu_Cequ = 11030 ORDER BY CodTComb_Cequ OFFSET {i} ROWS FETCH NEXT 1 ROWS ONLY"))))

        api.Postar("Equipamento/VincularOuDesvincularTipoCombustivelAoEquipamento", "{""codigo_equipamento"":11030,""usuario"":""ANA"",""datasettipo_combustivel_json"":""" & combustiveis & """}")
        Assert.Equal("B1103,C1103", vinculos())

        api.Postar("Equipamento/DesfazerVinculoTipoCombustivelComEquipamento", "{""codigotipo_combustivel"":""B1103"",""codigo_equipamento"":11030}")
        Assert.Equal("C1103", vinculos())

        Assert.Equal("""""", api.Postar("Equipamento/ExcluirEquipamento", "{""codigo_equipamento"":11030,""usuario"":""TESTES""}"))
        Assert.Equal("", vinculos())
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Equipamento WHERE NumPat_Equ = 11030")))
    End Sub

    ''' <summary>An equipment's fuel types come with their descriptions, and not another equipment's.</summary>
    <Fact>
    Public Sub CombustiveisDoEquipamentoComSuasDescricoes()
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb) VALUES ('E1124', 'Etanol 11240'), ('G1124', 'Gasolina 11240')")
        api.Executar("INSERT INTO CombEquipamento (NumPatEqu_Cequ, CodTComb_Cequ) VALUES (11240, 'E1124'), (11240, 'G1124'), (11241, 'G1124')")

        Dim linhas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Equipamento/ConsultarTipoCombustivelPorCodigoEquipamento", "{""codigo_equipamento"":11240,""relacionartipo_combustivel"":true}"))(0)("CombEquipamento").Skip(1)

        Assert.Equal({"E1124 Etanol 11240", "G1124 Gasolina 11240"}, linhas.Select(Function(l) $"{l("CodTComb_Cequ")} {l("Descricao_TComb")}").OrderBy(Function(l) l))
    End Sub

    ''' <summary>The assets of a company's work that are pieces of equipment, with the work's name; assets that aren't are left out.</summary>
    <Fact>
    Public Sub PatrimoniosDaObraQueSaoEquipamentos()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (16002, 'Dezesseis mil e dois')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (16002, 'E1600', 'Ponte 16002'), (16002, 'E1601', 'Tunel 16002')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat) VALUES (16001, 16002, 'E1600', 'RETRO'), (16002, 16002, 'E1600', 'MESA'), (16003, 16002, 'E1601', 'GRUA')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ) VALUES (16001, 0), (16003, 0)")

        Dim linhas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Equipamento/ConsultarPatrimonioEquipamentoPorEmpresaEObra", "{""codigo_empresa"":16002,""codigo_obra"":""E1600""}"))(0)("Patrimonio").Skip(1)
        Assert.Equal({"RETRO Ponte 16002"}, linhas.Select(Function(l) $"{l("CodPat_Pat")} {l("Descr_obr")}"))
    End Sub

    ''' <summary>
    ''' A work's equipment assets found by a part of their complement, among those whose status is 3, 4 or 7: one of another
    ''' status, one that isn't equipment and one of another complement are left out.
    ''' </summary>
    <Fact>
    Public Sub PatrimoniosEquipamentoDaObraPelaDescricao()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (16003, 'Dezesseis mil e tres')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (16003, 'E1602', 'Estrada 16003')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, Status_Pat, Complemento_Pat) VALUES " &
                     "(16011, 16003, 'E1602', 'T1', 3, 'Trator azul'), (16012, 16003, 'E1602', 'T2', 5, 'Trator velho'), (16013, 16003, 'E1602', 'T3', 4, 'Trator'), (16014, 16003, 'E1602', 'C1', 7, 'Caminhao')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ) VALUES (16011, 0), (16012, 0), (16014, 0)")

        Dim linhas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Equipamento/ConsultarPatrimonioPorEmpresaObraEDescricao", "{""codigo_empresa"":16003,""codigo_obra"":""E1602"",""descricao"":""Trator""}"))(0)("Patrimonio").Skip(1)
        Assert.Equal({"T1"}, linhas.Select(Function(l) CStr(l("CodPat_Pat"))))
    End Sub

    ''' <summary>
    ''' An equipment is found by its code, by itself and with its asset (the asset's work and the equipment's plate), each
    ''' as rows and as one object.
    ''' </summary>
    <Fact>
    Public Sub EquipamentoEPatrimonioPeloCodigo()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (22020, 'Vinte e dois mil e vinte')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (22020, 'E2202', 'Ponte 22020')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat) VALUES (22020, 22020, 'E2202', 'GRUA')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ, Placa_Equ) VALUES (22020, 0, 'EQP2202')")
        Dim consultar = Function(rota As String) api.Postar("Equipamento/" & rota, "{""codigo_equipamento"":22020,""relacionar_equipamento"":true}")

        Assert.Equal("EQP2202", CStr(Linq.JArray.Parse(consultar("ConsultarEquipamentoPorCodigoEquipamento"))(0)("Equipamento")(1)("Placa_Equ")))
        Assert.Equal("EQP2202", CStr(Linq.JObject.Parse(consultar("ConsultarInfoEquipamentoPorCodigoEquipamento"))("placa_equ")))
        Dim patrimonio = Linq.JArray.Parse(consultar("ConsultarPatrimonioEquipamentoPorCodigoEquipamento"))(0)("Patrimonio")(1)
        Assert.Equal("GRUA Ponte 22020 EQP2202", $"{patrimonio("CodPat_Pat")} {patrimonio("Descr_obr")} {patrimonio("Placa_Equ")}")
        Assert.Equal("GRUA", CStr(Linq.JObject.Parse(consultar("ConsultarInfoPatrimonioEquipamentoPorCodigoEquipamento"))("CodPat_Pat")))
    End Sub

    ''' <summary>
    ''' A work's equipment assets by their complement: as given (a pattern), of any status (5 too), with the equipment's columns; and
    ''' by a code pattern and a part of the complement among those of status 3, 4 or 7. Assets that aren't equipment are left out.
    ''' </summary>
    <Fact>
    Public Sub PatrimoniosEquipamentoPeloComplementoEPeloCodigo()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (22021, 'Vinte e dois mil e vinte e um')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (22021, 'E2203', 'Estrada 22021')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, Status_Pat, Complemento_Pat) VALUES " &
                     "(22021, 22021, 'E2203', 'T1', 3, 'Trator azul'), (22022, 22021, 'E2203', 'T2', 5, 'Trator velho'), (22023, 22021, 'E2203', 'T3', 4, 'Trator'), (22024, 22021, 'E2203', 'X1', 7, 'Trator verde')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ, Placa_Equ) VALUES (22021, 0, 'P1'), (22022, 0, 'P2'), (22024, 0, 'P4')")
        Dim codigos = Function(rota As String, filtro As String) Linq.JArray.Parse(api.Postar("Equipamento/" & rota, "{""codigo_empresa"":22021,""codigo_obra"":""E2203""," & filtro & "}"))(0)("Patrimonio").
            Skip(1).Select(Function(l) $"{l("CodPat_Pat")}{l("Placa_Equ")}").OrderBy(Function(c) c)

        Assert.Equal({"T1P1", "T2P2", "X1P4"}, codigos("ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonio", """descricao"":""Trator %"""))
        Assert.Equal({"T1"}, codigos("ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonio", """codigo_patrimonio"":""T%"",""descricao_patrimonio"":""Trator"""))
    End Sub

    ''' <summary>A stored equipment saved again is changed in place: its plate changes, and its fuel types and the other equipment are kept.</summary>
    <Fact>
    Public Sub EquipamentoExistenteGravadoMudaAPlacaEGuardaOsCombustiveis()
        api.Permitir("PTCADVEICEQUI")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, Placa_Equ, TipoControle_Equ) VALUES (29570, 'OLD2957', 1), (29571, 'OUT2957', 1)")
        api.Executar("INSERT INTO CombEquipamento (NumPatEqu_Cequ, CodTComb_Cequ) VALUES (29570, 'D2957')")
        Dim combustiveis = "[{\""CombEquipamento\"":[{\""Codigo_TComb\"":\""System.String\"",\""Descricao_TComb\"":\""System.String\""}]}]"

        Dim texto = api.Postar("Equipamento/GravarDadosEquipamento", "{""info_equipamento"":{""numpat_equ"":29570,""tipocontrole_equ"":true," &
            """usralt_equ"":""TESTES"",""placa_equ"":""NEW2957""},""datasettipo_combustivel_json"":""" & combustiveis & """}")

        Assert.Equal("""""", texto)
        Assert.Equal("NEW2957", api.Executar("SELECT Placa_Equ FROM Equipamento WHERE NumPat_Equ = 29570"))
        Assert.Equal("OUT2957", api.Executar("SELECT Placa_Equ FROM Equipamento WHERE NumPat_Equ = 29571"))
        Assert.Equal("D2957", api.Executar("SELECT CodTComb_Cequ FROM CombEquipamento WHERE NumPatEqu_Cequ = 29570"))
    End Sub
End Class
