' The slips of a sale for reprinting (043 BoletoServices/ConsultarBoletosReimpressao, 004's GerBoleto): result columns
' given as "Boleto].[Column" and a tear-off comparison given no value, on the stand-in.
<Collection("Banco")>
Public Class BoletosTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub BoletosDaVendaParaReimpressaoTrazemOBoletoDaParcela()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (15, 'Quinze')")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (15, 'BL1', 'Bloco')")
        _banco.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (341, 'Itau')")
        _banco.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (15, 'BL1', 5, 120, 0)")
        _banco.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (900, 341, 1, 'P', 1, 15, 'BL1', 5)")
        _banco.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, NossoNum_Bol, ValDoc_Bol, DataVenc_bol, OrigemBoleto_bol) VALUES (900, 341, '0900', 150, '2030-01-10', 0)")

        Dim boletos = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(New Talledex.UAU.Comp.Boletos.GerBoleto().ConsultarBoletosClientePorVenda(15, "BL1", 5, False))
        Dim boleto = boletos.Rows.Cast(Of DataRow)().Single()
        Assert.Equal("0900 Itau Bloco", String.Join(" ", boleto("NossoNum_Bol"), boleto("Nome_banco"), boleto("Descr_obr")))
    End Sub
End Class
