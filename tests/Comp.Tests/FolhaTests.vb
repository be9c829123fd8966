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

    ''' <summary>
    ''' Cancelling a hiring (GerCapacitacao.AlteraProvDescFuncFuncionario, behind ValidaCancelamentoAdmissao) touches only
    ''' that employee's pay items: the one with a confirmed S1010 is deactivated, the one without is deleted, and another
    ''' employee holding the same codes keeps both, active.
    ''' </summary>
    <Fact>
    Public Sub CancelamentoDaAdmissaoSoMexeNasRubricasDoFuncionario()
        _banco.Executar("INSERT INTO ProvDescFunc (CodEmp_PDFunc, CodProvDesc_PDFunc, NumCapRH_PDFunc, AtInat_PDFunc) VALUES " &
                        "(1305, 130, 13050, 0), (1305, 131, 13050, 0), (1305, 130, 13051, 0), (1305, 131, 13051, 0)")
        _banco.Executar("INSERT INTO EventoConfirmado (CodEmp_evtc, NumSeq_evtc, CodTipo_evtc, IdRegistro_evtc, AtInat_evtc) " &
                        "VALUES (1305, 13050, 'S1010', '1305|130-1305-13050', 1)")

        Call New Talledex.UAU.Comp.GerCapacitacao().AlteraProvDescFuncFuncionario("13050", 1305)

        Assert.Equal(1, CInt(_banco.Consultar("SELECT AtInat_PDFunc FROM ProvDescFunc WHERE NumCapRH_PDFunc = 13050 AND CodProvDesc_PDFunc = 130")))
        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM ProvDescFunc WHERE NumCapRH_PDFunc = 13050 AND CodProvDesc_PDFunc = 131")))
        Assert.Equal(2, CInt(_banco.Consultar("SELECT COUNT(*) FROM ProvDescFunc WHERE NumCapRH_PDFunc = 13051 AND AtInat_PDFunc = 0")))
    End Sub

    ''' <summary>
    ''' The registration valid at a date (GerCapacitacao.RetornarMatriculaNoTempo, used by the reintegration check): an
    ''' employee now M3, transferred on 10/01/2023 (before it M1) and on 10/06/2023 (before it M2), had M1 in December
    ''' 2022, M2 in March 2023 and M3 in August 2023.
    ''' </summary>
    <Fact>
    Public Sub MatriculaNoTempoEADaTransferenciaSeguinte()
        _banco.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, MatFunc_CapRh, Empresa_CapRH, Obra_CapRH) VALUES (31057, 31057, 'M3', 31057, 'F310')")
        _banco.Executar("INSERT INTO CapRHTransferencia (NumCapRH_CapRhTra, NumSeq_CapRhTra, EmpOrigem_CapRhTra, ObraOrigem_CapRhTra, EmpDestino_CapRhTra, ObraDestino_CapRhTra, DataInicio_CapRhTra, TipoAdmOrigem_CapRhTra, TipoAdmDestino_CapRhTra, MatriculaOrigem_CapRhTra, ESocial_CapRhTra, TipoTrans_CapRhTra) " &
                        "VALUES (31057, 1, 31057, 'F310', 31057, 'F310', '2023-01-10', 1, 2, 'M1', 1, 1), (31057, 2, 31057, 'F310', 31057, 'F310', '2023-06-10', 2, 3, 'M2', 1, 1)")
        Dim ger As New Talledex.UAU.Comp.GerCapacitacao()

        Assert.Equal({"M1", "M2", "M3"}, {#2022-12-01#, #2023-03-01#, #2023-08-01#}.Select(Function(d) ger.RetornarMatriculaNoTempo(31057, d)))
    End Sub

    ''' <summary>Deleting a lotação whose site still has an allocated employee is refused and leaves the lotação in place.</summary>
    <Fact>
    Public Sub LotacaoComFuncionarioAlocadoNaoEhExcluida()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (29190, 'Funcionario 29190')")
        _banco.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH) VALUES (29190, 29190)")
        _banco.Executar("INSERT INTO LotacaoTributaria (Num_LotTrib, EmpObr_LotTrib, CodObr_LotTrib, DataInicio_LotTrib) VALUES (29190, 29190, 'L2919', '2020-01-01')")
        _banco.Executar("INSERT INTO CapRhAlocacao (Empresa_CapRhAloc, Obra_CapRhAloc, NumCapRh_CapRhAloc, Qtde_CapRhAloc, DataFolha_CapRhAloc) VALUES (29190, 'L2919', 29190, 10, '2024-05-01')")
        Dim info As New Talledex.UAU.Repositorio.LotacaoTributariaInfo With {.Num_LotTrib = 29190, .EmpObr_LotTrib = 29190, .CodObr_LotTrib = "L2919"}

        Dim resultado = New Talledex.UAU.Comp.GerLotacaoTributaria().ExcluirLotacao(info)

        Assert.False(resultado.Sucesso)
        Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM LotacaoTributaria WHERE Num_LotTrib = 29190")))
    End Sub

    ''' <summary>An S1005 inclusion event writes the company/worksite history row and reports success.</summary>
    <Fact>
    Public Sub InclusaoDoHistoricoDaEmpresaRelataSucesso()
        Dim evento As New Talledex.UAU.Repositorio.EventoConfirmadoInfo With {
            .CodEmp_evtc = 27900, .NumSeq_evtc = 27900, .CodTipo_evtc = "S1005", .AcaoEvento_evtc = 1,
            .IdRegistro_evtc = "27900|F279A", .XMLEvento_evtc = "<evento/>", .DataInicio_evtc = #2024-05-01#}

        Dim resultado = New Talledex.UAU.Comp.GerHistoricosESocial().PreparaHistorico(evento, "TESTE", 2)

        Assert.True(resultado.Sucesso)
        Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM HistoricoEmpresaEstabelecimento WHERE CodEmp_HistEmpEst = 27900 AND CodObr_HistEmpEst = 'F279A'")))
    End Sub

    ''' <summary>
    ''' An employee's pay items (GerProventoDesconto.ConsultarProventosDescontosFuncionarios, read by the copy to an
    ''' employee to tell which items the employee already has) are only that employee's: another employee of the same
    ''' company holding the same rubric is not listed.
    ''' </summary>
    <Fact>
    Public Sub RubricasDoFuncionarioSaoSoAsDele()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (27900, 'Ana 27900', 0), (27901, 'Rui 27901', 0)")
        _banco.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH) VALUES (27900, 27900), (27901, 27901)")
        _banco.Executar("INSERT INTO ProvDesc (CodProvDesc_PD, Descricao_PD, Tipo_PD) VALUES (2790, 'Rubrica 2790', 'P')")
        _banco.Executar("INSERT INTO ProvDescFunc (CodEmp_PDFunc, CodProvDesc_PDFunc, NumCapRH_PDFunc, AtInat_PDFunc) VALUES " &
                        "(2790, 2790, 27900, 0), (2790, 2790, 27901, 0)")

        Dim itens = New Talledex.UAU.Comp.GerProventoDesconto().ConsultarProventosDescontosFuncionarios("27900", 2790)

        Assert.Equal(1, itens.RowCount)
        Assert.Equal(27900, CInt(itens.DefaultView.Fields("NumCapRH_PD").Value))
    End Sub

    ''' <summary>
    ''' GerPlanoSaudeProvDesc.VerificarExistenciaPlanoSaudeFerNoCalculo: a vacation code (10904) found only in the
    ''' vacation calculations (ProvDescFerias) counts as used in calculations.
    ''' </summary>
    <Fact>
    Public Sub RubricaDeFeriasUsadaSoNoCalculoDeFeriasContaComoUtilizada()
        _banco.Executar("INSERT INTO ProvDescFerias (CodProvDesc_PDFer, NumCapRH_PDFer, DataAnoAq_PDFer, NumFer_PDFer, DataFolha_PDFer, CredDeb_PDFer, Valor_PDFer) " &
                        "VALUES (10904, 10904, '2024-01-01', 1, '2024-06-01', 'D', 50)")
        Dim info As New Talledex.UAU.Repositorio.PlanoSaudeProvDescInfo With {.CodPls_PlsPd = 10904, .CodProvDescPD_PlsPd = 10905S, .Tipo_PlsPd = CByte(1), .CodProvDescFer_PlsPd = 10904S}
        Using ger As New Talledex.UAU.Comp.GerPlanoSaudeProvDesc()
            Assert.True(ger.VerificarExistenciaPlanoSaudeFerNoCalculo(info))
        End Using
    End Sub

    ''' <summary>
    ''' GerNaturezaJur.AtualizaNaturezaJurEsocial (no route of the API reaches it) with the first eSocial code already
    ''' stored with attachments: that code keeps them, and the next code, new, is inserted without attachments.
    ''' </summary>
    <Fact>
    Public Sub NaturezaJuridicaNovaDoESocialEntraSemOsAnexosDaAnterior()
        _banco.Executar("INSERT INTO NaturezaJur (Codigo_njr, Descricao_njr, UsrCad_njr, Anexos_njr) VALUES ('1015', 'Antiga', 'ANA', 1)")

        Using naturezas As New Talledex.UAU.Comp.GerNaturezaJur
            Assert.True(naturezas.AtualizaNaturezaJurEsocial("ANA").Sucesso)
        End Using

        Assert.Equal("1 -", _banco.Consultar("SELECT CAST(Anexos_njr AS VARCHAR) + ' ' + ISNULL((SELECT CAST(Anexos_njr AS VARCHAR) FROM NaturezaJur WHERE Codigo_njr = '1023'), '-') FROM NaturezaJur WHERE Codigo_njr = '1015'"))
    End Sub

    ''' <summary>
    ''' GerPlanoSaudeEmpresa.GravarPlanoSaudeEmpresa: a company (payroll closed up to 12/2023) joined from 03/2024 with no
    ''' end date to a plan that ends in 12/2024 is refused with the message asking for the company's end date, and nothing
    ''' is written.
    ''' </summary>
    <Fact>
    Public Sub EmpresaSemTerminoEmPlanoComTerminoERecusada()
        _banco.Executar("INSERT INTO PlanoSaude (Cod_pls, Descricao_pls, DataInicio_pls, DataTermino_pls) VALUES (12681, 'Plano 12681', '2024-01-01', '2024-12-01')")
        _banco.Executar("INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) VALUES (12681, '2023-12-01')")
        Dim info As New Talledex.UAU.Repositorio.PlanoSaudeEmpresaInfo With {.Codpls_PlsEmp = 12681, .CodEmp_PlsEmp = 12681, .DataInicio_PlsEmp = #2024-03-01#}

        Dim resultado = New Talledex.UAU.Comp.GerPlanoSaudeEmpresa().GravarPlanoSaudeEmpresa(info)

        Assert.False(resultado.Sucesso)
        Assert.Contains("deve-se informar o término da vigência para a empresa", resultado.Mensagem)
        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM PlanoSaudeEmpresa WHERE Codpls_PlsEmp = 12681")))
    End Sub

    ''' <summary>
    ''' GerProventoDesconto.SeEventoFixoEInformativoSistema for a company or an employee: the informative, not fixed
    ''' rubric 12693 set for company 12693 and for employee 12693 counts for them alone, not for company or employee 12694, nor for employee 12693 under company 12694.
    ''' </summary>
    <Fact>
    Public Sub RubricaInformativaDaEmpresaOuDoFuncionarioSoContaParaEle()
        _banco.Executar("INSERT INTO ProvDescEmp (CodProvDesc_PDEmp, CodEmp_PDEmp, Descricao_PDEmp, Tipo_PDEmp, Fixo_PDEmp) VALUES (12693, 12693, 'Rubrica 12693', 'I', 0)")
        _banco.Executar("INSERT INTO ProvDescFunc (CodEmp_PDFunc, CodProvDesc_PDFunc, NumCapRH_PDFunc, Tipo_PDFunc, Fixo_PDFunc, AtInat_PDFunc) VALUES (12693, 12693, 12693, 'I', 0, 0)")
        Dim ger As New Talledex.UAU.Comp.GerProventoDesconto()

        Assert.Equal({True, False, True, False}, {ger.SeEventoFixoEInformativoSistema(12693, 12693, 0), ger.SeEventoFixoEInformativoSistema(12693, 12694, 0),
                                                  ger.SeEventoFixoEInformativoSistema(12693, 12693, 12693), ger.SeEventoFixoEInformativoSistema(12693, 12693, 12694)})
        Assert.False(ger.SeEventoFixoEInformativoSistema(12693, 12694, 12693))
    End Sub
End Class
