<Collection("Api")>
Public Class BoletoOfflineTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A sale's slip made and changed before the date asked is not in the cargo of slips, which comes empty.</summary>
    <Fact>
    Public Sub BoletoAnteriorADataNaoEntraNaCarga()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (7010, 'Boleto Sete')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (7010, 'BO1', 'Torre')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, TipoVenda_ven) VALUES (7010, 'BO1', 7010, 0)")
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, DataGera_Bol, DataAlt_Bol) VALUES (7010, 7010, '2094-12-30', '2094-12-31')")
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_Rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (7010, 7010, 1, 'P', 1, 7010, 'BO1', 7010)")

        Assert.Equal("null", api.Postar("BoletoOffline/ObtemCargaDeBoletos", "{""data_referencia"":""2095-01-01""}"))
    End Sub
End Class
