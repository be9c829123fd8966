' A month's movement of an employee split among sites (004 GerMovFunc): the entry (MovFunc) holds the sum of its
' site rows (MovFuncObra), rebuilt each time a site row is written.
<Collection("Banco")>
Public Class FolhaTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    ''' <summary>
    ''' A site row written beside one of another week (GerMovFunc.InserirMovFuncObra, the save behind the route
    ''' Folha/GravarMovimentacaoMensalObra, whose rubric lookup needs a view the stand-in lacks) leaves the entry with the
    ''' sum of both rows: 8 in week 1 on one site and 4 in week 0 on another give 12.
    ''' </summary>
    <Fact>
    Public Sub EntradaSomaAsObrasDeSemanasDiferentes()
        _banco.Executar("INSERT INTO MovFunc (NumCapRH_MovF, Num_MovF, MesMov_MovF, SemanaMov_MovF, TipoMov_MovF, CodProvDesc_MovF, Qtde_MovF, QtdeReal_MovF, Valor_MovF) " &
                        "VALUES (27800, 1, '2024-05-01', 1, 2, 27800, 8, 8, 0)")
        _banco.Executar("INSERT INTO MovFuncObra (Empresa_MovFObra, Obra_MovFObra, NumCapRH_MovFObra, NumMovFunc_MovFObra, SemanaMov_MovFObra, TipoMov_MovFObra, Qtde_MovFObra, Valor_MovFObra) " &
                        "VALUES (27800, 'F278A', 27800, 1, 1, 2, 8, 0)")
        Dim ger As New Talledex.UAU.Comp.GerMovFunc()

        ger.InserirMovFuncObra(ger.PreencheInfoMovFuncObra(27800, 1, 27800, "F278B", 0, 2, 4, 0, "TESTE"))

        Dim entrada As New Talledex.UAU.Repositorio.MovFunc
        Assert.True(entrada.LoadByPrimaryKey(27800, 1))
        Assert.Equal(12.0, entrada.Qtde_MovF)
    End Sub

    ''' <summary>
    ''' Copying back to the general catalogue a rubric the catalogue no longer has (GerProventoDesconto.CopiarProvDescParaGeral,
    ''' which no route of the API reaches) is refused with a message and closes the transaction it opened: a prospect
    ''' deleted next on the same thread is gone for another connection.
    ''' </summary>
    <Fact>
    Public Sub CopiaParaOGeralRecusadaNaoDeixaATransacaoAberta()
        _banco.Executar("INSERT INTO ProvDesc (CodProvDesc_PD, Descricao_PD, Tipo_PD) VALUES (23890, 'Rubrica 23890', 'P')")
        _banco.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt) VALUES (23890, 'Prospect 23890', 0)")
        Dim lista As New Talledex.UAU.Repositorio.ProvDesc
        lista.LoadByPrimaryKey(23890)
        _banco.Executar("DELETE FROM ProvDesc WHERE CodProvDesc_PD = 23890")
        Try
            Dim resultado = New Talledex.UAU.Comp.GerProventoDesconto().CopiarProvDescParaGeral(lista, "ANA")
            Assert.False(resultado.Sucesso)
            Assert.Equal("Não foi encontrado o provento/desconto 23890", resultado.Mensagem)

            Call New Talledex.UAU.Comp.GerProspect().ExcluirProspect(23890)
            Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM Prospect WHERE Num_ppt = 23890")))
        Finally
            Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgrReset()
        End Try
    End Sub

    ''' <summary>
    ''' Deleting a loan's unpaid instalments from a month on (GerEmprestimoFunc.ExcluirParcelasDoEmprestimo with a month, as
    ''' the payroll-loan import does when it updates or closes a loan; no route of the API reaches it) removes only the
    ''' instalments of that month and later: of January and March 2024, a deletion from March keeps January's link row
    ''' and movement.
    ''' </summary>
    <Fact>
    Public Sub ExclusaoDesdeOMesMantemAsParcelasAnteriores()
        _banco.Executar("INSERT INTO EmprestimoFunc (Num_timo, NumCapRH_timo, CodProvDesc_timo, Valor_timo, QtdeParc_timo, ValorParc_timo) VALUES (1, 13600, 13600, 200, 2, 100)")
        For Each parcela In {(1, "2024-01-01"), (2, "2024-03-01")}
            _banco.Executar("INSERT INTO MovFunc (NumCapRH_MovF, Num_MovF, MesMov_MovF, SemanaMov_MovF, TipoMov_MovF, CodProvDesc_MovF, Qtde_MovF, QtdeReal_MovF, Valor_MovF) " &
                            $"VALUES (13600, {parcela.Item1}, '{parcela.Item2}', 0, 0, 13600, 1, 1, 100)")
            _banco.Executar("INSERT INTO EmprestimoMovFunc (NumEmprestimo_EmpFunc, NumCapRH_EmpFunc, CodProvDesc_EmpFunc, NumMovF_EmpFunc, ValorParc_EmpFunc) " &
                            $"VALUES (1, 13600, 13600, {parcela.Item1}, 100)")
        Next
        Dim emprestimo As New Talledex.UAU.Repositorio.EmprestimoFuncInfo With {.Num_timo = 1, .NumCapRH_timo = 13600, .CodProvDesc_timo = 13600}

        Assert.True(New Talledex.UAU.Comp.GerEmprestimoFunc().ExcluirParcelasDoEmprestimo(emprestimo, New Date(2024, 3, 1)))

        Assert.Equal(1, CInt(_banco.Consultar("SELECT COALESCE(SUM(NumMovF_EmpFunc), 0) FROM EmprestimoMovFunc WHERE NumCapRH_EmpFunc = 13600")))
        Assert.Equal(1, CInt(_banco.Consultar("SELECT COALESCE(SUM(Num_MovF), 0) FROM MovFunc WHERE NumCapRH_MovF = 13600")))
    End Sub

    ''' <summary>
    ''' The employees of a payroll-loan file checked against the companies (GerCapacitacao.ValidarConsistenciaFuncionariosEmpresas
    ''' and ConsultarFuncionariosEmpresas, behind the payroll-loan import, which no route of the API reaches): an employee is
    ''' found by CPF and registration, also when the CPF holds two registrations and the one asked for is the second.
    ''' </summary>
    <Fact>
    Public Sub FuncionarioDoEmprestimoEncontradoPelaMatriculaDeUmCpfComDuas()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (24520, 'Empresa 24520', '24520000000199');
                         INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (24520, 'Ana 24520', '24520245200');
                         INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, MatFunc_CapRh, Empresa_CapRH, Obra_CapRH) VALUES (24520, 24520, 'M24520', 24520, 'F245'), (24521, 24520, 'M24521', 24520, 'F245')")
        Dim pedido As New List(Of (String, String, String, String)) From {("24520000000199", "24520245200", "M24521", "2024-05-01")}
        Dim ger As New Talledex.UAU.Comp.GerCapacitacao()

        Assert.Equal({"M24521 24521 24520 F245"}, ger.ValidarConsistenciaFuncionariosEmpresas(pedido).Select(Function(f) $"{f.Item2} {f.Item4} {f.Item5} {f.Item6}"))
        Assert.Equal({"24520245200 M24521"}, ger.ConsultarFuncionariosEmpresas(pedido).Select(Function(f) $"{f.Item1} {f.Item2}"))
    End Sub
End Class
