' 018 jobs that no route reaches yet, on the stand-in: the withheld-tax assessment of rent transfers
' (GerRepasseAluguel), the comments of the last-instalment discount (GerRecebidasPontuacaoDesconto) and the
' service invoice of a sale contract (GerAcompContratoVenda).
<Collection("Banco")>
Public Class RepasseEDescontosTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    ''' <summary>
    ''' The owner's admin fee (entry type 0) of a receipt is netted with the fee's cancellation (type 1), which
    ''' lowers it: a fee of 100 cancelled by 150 leaves nothing to assess.
    ''' </summary>
    <Fact>
    Public Sub ApuracaoRecusaTaxaDeAdministracaoQueOCancelamentoAnula()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, NumCid_emp) VALUES (21, 'Locadora', 3550)")
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (2101, 'Dono', 0)")
        _banco.Executar("INSERT INTO VendasRecebidas (Empresa_vrec, Obra_VRec, Num_VRec, TipoVenda_VRec, NumCsf_vrec) VALUES (21, 'RA1', 7, 1, 5)")
        _banco.Executar("INSERT INTO Recebidas (Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec, ParcType_Rec, Data_Rec) VALUES (21, 'RA1', 7, 1, 'A', 1, 'P', '2026-03-10')")
        _banco.Executar("INSERT INTO CustaProprietarioRecebPtoDiv (EmpresaCpd_cprd, ProdCpd_cprd, NumPerCpd_cprd, CodPesCpd_cprd, NumCpd_cprd, EmpresaRpd_cprd, ObraRpd_cprd, NumVendRpd_cprd, TipoRpd_cprd, NumParcRpd_cprd, NumRecebRpd_cprd, TipoRpgRpd_cprd, NumContRpd_cprd, ParcTypeRpd_cprd, NumParcGerRpd_cprd) VALUES (21, 1, 1, 2101, 1, 21, 'RA1', 7, 'A', 1, 1, 'R', 1, 'P', 1)")
        For Each lancamento In {(1, 0, 100), (2, 1, 150)}
            _banco.Executar($"INSERT INTO CustasProprietarioDivisao (Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd, Num_cpd, ValCustas_cpd, ValTxAdm_cpd, Status_cpd, DataRepasse_cpd, TipoLanc_cpd) VALUES (21, 1, 1, 2101, {lancamento.Item1}, 0, {lancamento.Item3}, 1, '2026-03-10', {lancamento.Item2})")
        Next

        Using repasse As New Talledex.UAU.Vendas.Gerenciadores.GerRepasseAluguel
            Dim resultado = repasse.ApurarImpostoRetido("21|RA1,")
            Assert.False(resultado.Sucesso)
            Assert.Contains("O valor do repasse referente a taxa de administração deve ser positivo.", resultado.Mensagem)
        End Using
    End Sub

    ''' <summary>
    ''' A last-instalment discount leaves one comment on the sale's key, of the sale's comment type, naming the
    ''' campaign and listing the later instalments of the same type that are not discounted themselves.
    ''' </summary>
    <Fact>
    Public Sub ComentarioDoDescontoDaUltimaParcelaListaAsParcelasSeguintesDoMesmoTipo()
        _banco.Executar("INSERT INTO CampanhaDesconto (Num_cd, Descr_cd, TipoDesconto_cd, QtdeParcelasSemAtraso_cd, PorcentagemDesconto_cd) VALUES (2209, 'Em dia', 0, 3, 0)")
        Dim parcela = Function(numero As Integer, tipo As String, origem As Talledex.UAU.Vendas.DTOs.Desconto.DTODescontoParcela.OrigemDaParcela)
                          Dim p As New Talledex.UAU.Vendas.DTOs.Desconto.DTODescontoParcela With {
                              .Empresa = 22, .Obra = "DU1", .NumVenda = 7, .NumParc = numero, .NumParcGer = numero, .TipoParc = tipo, .OrigemDesconto = origem}
                          p.CodigoCampanhaDescontoList.Add(2209)
                          Return p
                      End Function
        Dim recebendo = Talledex.UAU.Vendas.DTOs.Desconto.DTODescontoParcela.OrigemDaParcela.EstaRecebendo
        Dim parcelas As New List(Of Talledex.UAU.Vendas.DTOs.Desconto.DTODescontoParcela) From {
            parcela(10, "P", Talledex.UAU.Vendas.DTOs.Desconto.DTODescontoParcela.OrigemDaParcela.VaiReceberComDesconto),
            parcela(2, "P", recebendo), parcela(11, "P", recebendo), parcela(12, "Q", recebendo)}

        Using desconto As New Talledex.UAU.Vendas.Gerenciadores.GerRecebidasPontuacaoDesconto
            Assert.Equal("", desconto.GravarComentariosDeParcelasComDescontoDaUltimaParcela(desconto.MontaListaDeComentariosDeParcelasComDescontoDaUltimaParcela(parcelas), "TESTES", True))
        End Using

        Assert.Equal(CLng(Talledex.UAU.Comp.GerAnexo.TipoComentario.Venda), CLng(_banco.Consultar("SELECT Tipo_Com FROM Comentario WHERE NumDoc_Com = 'VENDAS 7-DU1' AND Empresa_Com = 22")))
        Dim texto = CStr(_banco.Consultar("SELECT Comentario_Com FROM Comentario WHERE NumDoc_Com = 'VENDAS 7-DU1' AND Empresa_Com = 22"))
        Assert.Contains("campanha de desconto de número 2209, que possui a configuração de conceder desconto a cada 3 parcelas", texto)
        Assert.Contains("A parcela de número 10, do tipo P,", texto)
        Assert.Contains("Número parcela: 11,", texto)
        Assert.DoesNotContain("Número parcela: 2,", texto)
        Assert.DoesNotContain("Número parcela: 12,", texto)
    End Sub

    ''' <summary>
    ''' The service invoice of a sale contract's measured items (018 GerAcompContratoVenda.GerarNotaFiscal) is refused
    ''' before anything is written while a tax of an item lacks its sales revenue CAP, or its history where the company
    ''' requires histories; the message lists every such tax.
    ''' </summary>
    <Fact>
    Public Sub NotaDoContratoDeVendaRecusaImpostoSemCapOuHistoricoDeReceita()
        _banco.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (23, 0, 0, 'WHistoricoContabil', 'SIM')")
        Using contrato As New Talledex.UAU.Vendas.GerAcompContratoVenda
            contrato.AdicionarProduto(23, "CV1", "CV1", 501, "UN", 1, 1, 0, 0, 0, 2, 50, 100, 9, "7.02", 3550, "Cidade", 2301)
            contrato.RetornaItensMedicao(9, 3550, False).Single().ListaImpostosDetalhados = New List(Of Talledex.UAU.Vendas.DTOs.DTOInformacoesImpostoContratoVenda) From {
                New Talledex.UAU.Vendas.DTOs.DTOInformacoesImpostoContratoVenda("ISS", 100, 100, 5, 5, True, 1, "", "H1"),
                New Talledex.UAU.Vendas.DTOs.DTOInformacoesImpostoContratoVenda("PIS", 100, 100, 0.65, 0.65, True, 2, "4.1.01", "")}
            Dim log As String = ""
            Assert.False(contrato.GerarNotaFiscal(9, 3550, False, 31, "TESTES", log))
            Assert.Contains("O CAP de receita de venda do imposto ISS, cód. de serv. fiscal 7.02, item 501 não está preenchido.", log)
            Assert.Contains("O histórico contábil de receita de venda do imposto PIS, cód. de serv. fiscal 7.02, item 501 não está preenchido.", log)
        End Using
        Assert.Equal(0L, CLng(_banco.Consultar("SELECT COUNT(*) FROM NotasFiscais WHERE Empresa_nf = 23")))
    End Sub

    ''' <summary>
    ''' The taxes of a sale contract's service invoice (018 GerAcompContratoVenda.RetornaImpostos) over products 501 and 502 of the
    ''' same service code, each with an ISS of 5 % on 100 % of its base of 100: one ISS of 5 % on 100 % of the base, the base
    ''' and the tax of both summed (200 and 10).
    ''' </summary>
    <Fact>
    Public Sub ImpostosDaNotaDoContratoDeVendaSomamOISSSemSomarAliquotaNemPercentualDaBase()
        Using contrato As New Talledex.UAU.Vendas.GerAcompContratoVenda
            For Each produto In {501, 502}
                contrato.AdicionarProduto(11301, "CV2", "CV2", produto, "UN", 1, 1, 0, 0, 0, 2, 50, 100, 9, "7.02", 3550, "Cidade", 2301)
            Next
            For Each item In contrato.RetornaItensMedicao(9, 3550, False)
                item.ListaImpostosDetalhados = New List(Of Talledex.UAU.Vendas.DTOs.DTOInformacoesImpostoContratoVenda) From {
                    New Talledex.UAU.Vendas.DTOs.DTOInformacoesImpostoContratoVenda("ISS", 100, 100, 5, 5, True, 1, "", "")}
            Next
            Dim iss = contrato.RetornaImpostos(9, 3550, False).Single()
            Assert.Equal("ISS 5% de 100% da base 200 = 10", $"{iss.CodImposto} {iss.Aliquota}% de {iss.PorBaseCalc}% da base {iss.ValorBaseCalc} = {iss.ValorImposto}")
        End Using
    End Sub
End Class
