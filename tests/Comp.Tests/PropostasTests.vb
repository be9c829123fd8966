' The plan products a salesperson may offer in a proposal (043 Proposta, 004 GerPropostaVenda) on the
' stand-in: products with quantity for sale and units, active, of works the salesperson is listed for or
' that list no one.
<Collection("Banco")>
Public Class PropostasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub ProdutosDoPlanoSaoOsAtivosComUnidadesDasObrasDoVendedor()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (301, 'Vendedor')")
        For Each produto In {(10, 0), (11, 0), (12, 1)}
            _banco.Executar($"INSERT INTO PrdSrv (NumProd_psc, AtInat_psc) VALUES ({produto.Item1}, {produto.Item2})")
        Next
        ' Product 11 has nothing for sale; product 12 is inactive.
        For Each plano In {("P1", 10, 5, 1), ("P1", 11, 0, 1), ("P1", 12, 5, 1), ("P2", 10, 5, 2)}
            _banco.Executar($"INSERT INTO PlanProd (Empresa_ppl, Obra_ppl, Prod_ppl, QtdeVen_ppl, CodPes_ppl, Descricao_ppl) VALUES (3, '{plano.Item1}', {plano.Item2}, {plano.Item3}, 301, 'Casa')")
            _banco.Executar($"INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid) VALUES (3, '{plano.Item1}', {plano.Item2}, {plano.Item4})")
        Next
        ' Works P1 lists only "ana"; P2 lists no one.
        _banco.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (3, 'P1', 'ana')")

        Dim propostas As New Talledex.UAU.Comp.GerPropostaVenda
        Dim produtos = Function(obra As String, vendedor As String)
                           Dim plano = propostas.ConsultarPlanProdPorEmpresaObraVendedor(3, obra, vendedor, 0)
                           Dim lista As New List(Of Integer)
                           While Not plano.DefaultView.EOF
                               lista.Add(plano.Prod_ppl)
                               plano.MoveNext()
                           End While
                           Return lista
                       End Function
        Assert.Equal({10}, produtos("P1", "ana"))
        Assert.Empty(produtos("P1", "bia"))
        Assert.Equal({10}, produtos("P2", "bia"))
    End Sub
End Class
