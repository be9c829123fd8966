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

    ''' <summary>
    ''' Slips reprinted in the offline base come back with their value, due date and digitable line, written on the slip
    ''' and on its confirmed copy of the same generation date; the import is logged with the base's name.
    ''' </summary>
    <Fact>
    Public Sub BoletoReimpressoOfflineAtualizaOBoletoESuaCopiaConfirmada()
        For Each tabela In {"Boleto", "BoletoConfirmado"}
            api.Executar($"INSERT INTO {tabela} (SeuNum_Bol, Banco_Bol, DataGera_Bol, DataEmis_Bol, ValDoc_Bol, DataVenc_Bol) VALUES (21000, 21000, '2024-01-05', '2024-01-05', 100, '2024-02-10')")
        Next
        Dim carga = "{""cargade_boletos"":{""RetornoBoletoOffline"":{""BoletosReimpressos"":{""BoletoReimpresso"":{""Banco"":""21000"",""SeuNumero"":""21000"",""ValorBoleto"":""150.25""," &
            """DataVencimento"":""2024-03-10T00:00:00"",""LinhaDigitavel"":""L21000"",""DataAlteracao"":""2024-03-01T00:00:00""}},""IdentificacaoBaseDeDados"":""BASE21000""}}}"

        Assert.Equal("""""", api.Postar("BoletoOffline/AtualizaDadosBoletosReimpressos", carga))
        For Each tabela In {"Boleto", "BoletoConfirmado"}
            Assert.Equal("150.25 2024-03-10 L21000", api.Executar($"SELECT CAST(ValDoc_Bol AS varchar) + ' ' + CONVERT(varchar(10), DataVenc_Bol, 120) + ' ' + LinhaDigitavel_Bol FROM {tabela} WHERE SeuNum_Bol = 21000 AND Banco_Bol = 21000"))
        Next
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Eventos WHERE Descricao_ev = 'Importado boletos da base offline: BASE21000'")))
    End Sub
End Class
