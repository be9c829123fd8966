' The receivables of a client (043 Recebiveis): the sales of a CPF that are not cancelled and still have
' instalments to receive, through 018's GerVenda on the stand-in.
<Collection("Banco")>
Public Class VendasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub VendasEmAbertoDoCpfSaoAsNaoCanceladasComParcelasAReceber()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Cpf_pes) VALUES (71, '11122233344')")
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Cpf_pes) VALUES (72, '55566677788')")
        ' 1 open, 2 cancelled, 3 with nothing to receive, 4 with the person as a client who is not the titular.
        For Each venda In {(1, 0, 0), (2, 1, 0), (3, 0, 0), (4, 0, 1)}
            _banco.Executar($"INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Status_Ven) VALUES (7, 'OB7', {venda.Item1}, {venda.Item2})")
            _banco.Executar($"INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (7, 'OB7', {venda.Item1}, 71, {venda.Item3})")
            If venda.Item1 <> 3 Then _banco.Executar($"INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) VALUES (7, 'OB7', {venda.Item1}, 1, 'P', 1)")
        Next
        _banco.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (7, 'OB7', 4, 72, 0)")

        Dim gerenciador As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
        Assert.Equal({1}, gerenciador.ConsultarVendasEmAberto("11122233344", False).Select(Function(v) v.Num_Ven))
        Assert.Equal({1, 4}, gerenciador.ConsultarVendasEmAberto("11122233344", True).Select(Function(v) v.Num_Ven))
    End Sub
End Class
