' An hour-bank entry (004 GerBancoHoras) is built for the employee record it names: the name comes from
' that record's person on the stand-in.
<Collection("Banco")>
Public Class BancoHorasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub LancamentoTrazONomeDoFuncionarioDoRegistroInformado()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7500, 'ANA DO BANCO')")
        _banco.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH) VALUES (7501, 7500, 7500, 'BH750', '7500')")

        Dim lancamento = New Talledex.UAU.Comp.GerBancoHoras().MontarFuncionarioBancoDeHoras(New Talledex.UAU.Comp.Folha.BancoHoras.EntidadeBancoDeHora With {
            .NumCapRH = 7501, .Empresa = 7500, .Obra = "BH750", .CodFuncionario = 7500, .MatriculaFuncionario = "7500", .MesFolha = "01/05/2024", .QuantidadeHoras = 2.5})

        Assert.Equal("ANA DO BANCO", lancamento.NomeFuncionario)
        Assert.Equal(7501, lancamento.NumCapRH)
    End Sub

    ' A bank's entries (ConsultarLancamentosPorBancoHoras) take in an employee whose union was linked to the bank through
    ' the employee's union history: the employee now in union 66101, earlier in 66102, the union the bank names.
    <Fact>
    Public Sub LancamentosDoBancoPeloHistoricoDeSindicatoDoFuncionario()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (66100, 'BRUNO DO BANCO')")
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32764, 'Empresa 66100')")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32764, 'BH661', 'Obra 66100')")
        _banco.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, CodPesSind_CapRh) VALUES (66100, 66100, 32764, 'BH661', '66100', 66101)")
        _banco.Executar("INSERT INTO CapRhHistorico (NumCapRH_CapRhHist, DataFolha_CapRhHist, CodSind_CapRhHist) VALUES (66100, '2024-01-01', 66102)")
        _banco.Executar("INSERT INTO BancoHoras (Codigo_bch, Descricao_bch, InicioVigencia_bch, LimiteHora_bch) VALUES (66100, 'Banco 66100', '2024-01-01', 1)")
        _banco.Executar("INSERT INTO BancoHoraSindicato (Num_bhs, CodBch_bhs, CodSind_bhs, CodEmp_bhs, DataInicio_bhs) VALUES (66100, 66100, 66102, 32764, '2024-01-01')")
        _banco.Executar("INSERT INTO CapRHBancoHoras (NumSeq_CapRhBH, NumCapRh_CapRhBH, DataFolha_CapRhBH, TipoLanc_CapRhBH, Quantidade_CapRhBH, StatusBanco_CapRhBH) VALUES (1, 66100, '2024-03-01', 0, 2, 0)")

        Dim lancamentos = New Talledex.UAU.Comp.GerBancoHoras().ConsultarLancamentosPorBancoHoras(66100)

        Assert.False(lancamentos.EOF)
        Assert.Equal("66100 2", $"{lancamentos.Fields("CodPes_CapRH").Value} {CDbl(lancamentos.Fields("Horaslancadas").Value)}")
    End Sub

    ' Closing months given as "3,x" (FecharMesBancoHoras.GravarMesesFechamentoBancoHoras): the bad item is refused
    ' before anything is written, so the months already stored for the bank (1 and 6) stay and 3 is not added.
    <Fact>
    Public Sub MesesDeFechamentoComItemInvalidoMantemOsMesesGravados()
        _banco.Executar("INSERT INTO BancoHoraFechamento (Numbh_bchf, MesFechamento_bchf) VALUES (66200, 1)")
        _banco.Executar("INSERT INTO BancoHoraFechamento (Numbh_bchf, MesFechamento_bchf) VALUES (66200, 6)")
        Dim fechamento As New Talledex.UAU.Comp.FecharMesBancoHoras With {.codBancoHoras = 66200}

        Assert.ThrowsAny(Of Exception)(Sub() fechamento.GravarMesesFechamentoBancoHoras("3,x"))

        Assert.Equal(2, CInt(_banco.Consultar("SELECT COUNT(*) FROM BancoHoraFechamento WHERE Numbh_bchf = 66200")))
        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM BancoHoraFechamento WHERE Numbh_bchf = 66200 AND MesFechamento_bchf = 3")))
    End Sub

    ' Hours to compensate typed already as "08:30" (GerBancoHoras.PrepararLancamentosDeCompensacao): the entry takes
    ' 8.5 hours, 8 hours and 30 minutes, as "0830" would give.
    <Fact>
    Public Sub CompensacaoComHorasJaComDoisPontosGuardaAsHorasInformadas()
        _banco.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, CodPesSind_CapRh) VALUES (66300, 66300, 32764, 'BH663', '66300', 66301)")
        Dim lancamentos = New Talledex.UAU.Comp.GerBancoHoras().PrepararLancamentosDeCompensacao(New List(Of Talledex.UAU.Comp.Folha.BancoHoras.EntidadeBancoDeHora) From {
            New Talledex.UAU.Comp.Folha.BancoHoras.EntidadeBancoDeHora With {.NumCapRH = 66300, .MesFolha = "2024-05-01", .Saldo = "10:00", .Compensar = "08:30"}}, "ANA")

        Assert.Equal("8.5 8 30", $"{lancamentos.Quantidade_CapRhBH.ToString(Globalization.CultureInfo.InvariantCulture)} {lancamentos.HorasLanc_CapRhBH} {lancamentos.MinutosLanc_CapRhBH}")
    End Sub
End Class
