Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RelatorioContabilTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The companies of a chart mask in a fiscal year are those the user works in, once each.</summary>
    <Fact>
    Public Sub EmpresasDaMascaraSaoAsDoUsuario()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (8120, 'Contabil 8120'), (8121, 'Contabil 8121')")
        api.Executar("INSERT INTO MascaraPlcEmp (Num_msc, Ano_msc, Descr_msc) VALUES (8120, 2024, 'Mascara 8120')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (8120, 2024, 8120), (8121, 2024, 8120)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Obr_uo, Emp_uo) VALUES ('U8120', 'A8120', 8120), ('U8120', 'B8120', 8120), ('U8121', 'A8121', 8121)")

        Dim empresas = CType(JArray.Parse(api.Postar("RelatorioContabil/ConsultarEmpresasPorPeriodoEMascara",
            "{""ano_fiscal"":2024,""usuario"":""U8120"",""numero_mascara"":""8120""}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"8120 Contabil 8120"}, empresas.Select(Function(e) CStr(e("Empresa_mge")) & " " & CStr(e("Desc_emp"))))
    End Sub

    Private Function Linhas(texto As String) As IEnumerable(Of JToken)
        Return CType(JArray.Parse(texto)(0), JObject).Properties().First().Value.Skip(1)
    End Function

    ''' <summary>
    ''' The chart masks of a fiscal year for a user: those linked to a company the user works in (once each, also for one
    ''' mask or some companies only, the user holding two works in the company), and, by period, also those linked to no
    ''' company; the companies of one of them, and of two.
    ''' </summary>
    <Fact>
    Public Sub MascarasEEmpresasDoUsuarioNoAno()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (13000, 'Contabil 13000'), (13001, 'Contabil 13001'), (13002, 'Contabil 13002')")
        api.Executar("INSERT INTO MascaraPlcEmp (Num_msc, Ano_msc, Descr_msc) VALUES (13000, 2024, 'Da 13000'), (13001, 2024, 'De outro usuario'), (13002, 2024, 'Sem empresa'), " &
                     "(13003, 2023, 'Ano anterior'), (13004, 2024, 'Da 13002')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (13000, 2024, 13000), (13001, 2024, 13001), (13000, 2023, 13003), (13002, 2024, 13004)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Obr_uo, Emp_uo) VALUES ('U13000', 'A1300', 13000), ('U13000', 'B1300', 13000), ('U13000', 'A1300', 13002), ('U13000', 'B1300', 13002), ('U13001', 'A1300', 13001)")
        Dim mascaras = Function(rota As String, json As String) Linhas(api.Postar("RelatorioContabil/" & rota, json)).
            Select(Function(m) CInt(m("Num_msc"))).Where(Function(m) m >= 13000 AndAlso m < 14000).ToArray()

        Assert.Equal({13000, 13004}, mascaras("ConsultarMascaraComVinculoPorPeriodo", "{""ano_fiscal"":2024,""usuario"":""U13000""}"))
        Assert.Equal({13004}, mascaras("ConsultarMascaraComVinculoPorPeriodoEMascara", "{""ano_fiscal"":2024,""usuario"":""U13000"",""numero_mascara"":13004}"))
        Assert.Equal({13000, 13002, 13004}, mascaras("ConsultarMascaraPorPeriodo", "{""ano_fiscal"":2024,""usuario"":""U13000""}"))
        Assert.Equal({13004}, mascaras("ConsultarMascaraPorEmpresa", "{""ano_fiscal"":2024,""usuario"":""U13000"",""empresas"":""13002""}"))

        Dim empresas = Linhas(api.Postar("RelatorioContabil/ConsultarEmpresasPorPeriodoEEmpresa", "{""ano_fiscal"":2024,""usuario"":""U13000"",""empresas"":""13002""}"))
        Assert.Equal({"13004 13002 Contabil 13002"}, empresas.Select(Function(e) $"{e("NumMsc_mge")} {e("Empresa_mge")} {e("Desc_emp")}"))
        empresas = Linhas(api.Postar("RelatorioContabil/ConsultarEmpresasPorPeriodoEEmpresa", "{""ano_fiscal"":2024,""usuario"":""U13000"",""empresas"":""13000,13002""}"))
        Assert.Equal({"13000 13000 Contabil 13000", "13004 13002 Contabil 13002"}, empresas.Select(Function(e) $"{e("NumMsc_mge")} {e("Empresa_mge")} {e("Desc_emp")}").OrderBy(Function(e) e))
    End Sub

    ''' <summary>The people who sign for a company: the responsible one with its role and the accountant with the CRC.</summary>
    <Fact>
    Public Sub ResponsaveisQueAssinamPelaEmpresa()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (13010, 'Contabil 13010')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (13010, 'Diretora', 0, '12345678901'), (13011, 'Contador', 0, '98765432100')")
        api.Executar("INSERT INTO PesFis (Cod_pf) VALUES (13011)")
        api.Executar("INSERT INTO PessoasDoc (CodPes_Doc, Tipo_Doc, Registro_Doc, TipoEntClasse_Doc) VALUES (13011, 3, 'CRC13011', 5)")
        api.Executar("INSERT INTO Cargos (Cod_cad, Descr_cad) VALUES ('C1301', 'Diretora geral')")
        api.Executar("INSERT INTO EmpResponsavel (Empresa_epr, CodPes_epr, CodCargo_epr, ImprimeAssinatura_epr, ContadorResponsavel_epr) VALUES " &
                     "(13010, 13010, 'C1301', 1, 0), (13010, 13011, NULL, 0, 1)")

        Dim responsaveis = Linhas(api.Postar("RelatorioContabil/ConsultarResponsaveisPorAssinarPelaEmpresa", "{""empresa"":13010}"))

        Assert.Equal({"13010 Diretora 123.456.789-01 Diretora geral | Contador 987.654.321-00 CRC13011"}, responsaveis.Select(
            Function(r) $"{r("Codigo_emp")} {r("NomeReponsavel")} {r("CPFResponsavel")} {r("CargoResponsavel")} | {r("NomeContador")} {r("CPFContador")} {r("CRC")}"))
    End Sub

    ''' <summary>The parts of the income statement of a mask in a year, in their order.</summary>
    <Fact>
    Public Sub DescricaoDosGruposDaDRENaOrdem()
        api.Executar("INSERT INTO DRE (NumMsc_dre, Ano_dre, Parte_dre, DescParte_dre, TipoCalculo_dre, Ordem_dre) VALUES " &
                     "(13020, 2024, 1, 'Receita', 0, 2), (13020, 2024, 2, 'Custos', 1, 3), (13020, 2024, 3, 'Deducoes', 1, 1), (13020, 2023, 4, 'Outro ano', 0, 0)")

        Dim grupos = Linhas(api.Postar("RelatorioContabil/ConsultarDescricaoGrupos", "{""ano_fiscal"":2024,""numero_mascara"":13020}"))

        Assert.Equal({"3 Deducoes 1", "1 Receita 0", "2 Custos 1"}, grupos.Select(Function(g) $"{g("Parte_dre")} {g("DescParte_dre")} {g("TipoCalculo_dre")}"))
    End Sub

    ''' <summary>Whether a mask has a balance sheet set up in the year, and the assets group of it.</summary>
    <Fact>
    Public Sub BalancoDaMascaraNoAno()
        api.Executar("INSERT INTO Balanco (NumMsc_bal, Ano_bal, Tipo_bal, GrupoAtivoPassivo_bal, BalancoPersonalizado_bal) VALUES (13030, 2024, 1, '1', 1), (13030, 2024, 2, '2', 1)")

        Assert.Equal("true", api.Postar("RelatorioContabil/ExisteBalancoNoPeriodo", "{""ano_fiscal"":2024,""numero_mascara"":13030}"))
        Assert.Equal("false", api.Postar("RelatorioContabil/ExisteBalancoNoPeriodo", "{""ano_fiscal"":2023,""numero_mascara"":13030}"))

        Dim balanco = Linhas(api.Postar("RelatorioContabil/ConsultarBalanco", "{""ano_fiscal"":2024,""numero_mascara"":13030}"))
        Assert.Equal({"1 True"}, balanco.Select(Function(b) $"{b("GrupoAtivoPassivo_bal")} {b("BalancoPersonalizado_bal")}"))
    End Sub

    ''' <summary>
    ''' A balance sheet whose chosen accounts do not add up to the total of its group is told apart: the assets' chosen
    ''' account leaves out another one, the liabilities' chosen account holds the whole total.
    ''' </summary>
    <Fact>
    Public Sub ValorDoBalancoDiferenteDoTotalDoAtivo()
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Conta_plc, Ano_plc, Desc_plc) VALUES (13040, '1', 2024, 'Ativo'), (13040, '1.1', 2024, 'Caixa'), " &
                     "(13040, '1.2', 2024, 'Bancos'), (13040, '2', 2024, 'Passivo'), (13040, '2.1', 2024, 'Fornecedores')")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, NumMsc_lf, Ano_lf, Data_lf, Conta_lf, Acao_lf, Valor_lf) VALUES " &
                     "(13040, 1, 13040, 2024, '2024-03-10', '1.1', 'D', 100), (13040, 2, 13040, 2024, '2024-04-10', '1.2', 'D', 50), (13040, 3, 13040, 2024, '2024-04-10', '2.1', 'C', 150)")
        api.Executar("INSERT INTO Balanco (NumMsc_bal, Ano_bal, Tipo_bal, GrupoAtivoPassivo_bal, BalancoPersonalizado_bal) VALUES (13040, 2024, 1, '1', 0), (13040, 2024, 2, '2', 0)")
        api.Executar("INSERT INTO BalancoGrupo (NumMsc_balg, Ano_balg, Tipo_balg, Grupo_balg, Desc_balg) VALUES (13040, 2024, 1, 'G1', 'Circulante'), (13040, 2024, 2, 'G2', 'Circulante')")
        api.Executar("INSERT INTO BalancoConta (NumMsc_balc, Ano_balc, Tipo_balc, Grupo_balc, Conta_balc) VALUES (13040, 2024, 1, 'G1', '1.1'), (13040, 2024, 2, 'G2', '2.1')")

        Dim resultado = CStr(JToken.Parse(api.Postar("RelatorioContabil/ValidarValorDoBalanco", "{""ano_fiscal"":2024,""numero_mascara"":13040,""empresas"":""13040"",""mes"":12,""tipode_balanco"":0}")))

        Assert.Equal("* O somatório das contas do ativo selecionadas (-100,00) está diferente do valor total do ativo (-150,00)." & vbCrLf, resultado)
    End Sub

    ''' <summary>
    ''' The balance sheet of a group by the chart: the group's account and the summary accounts under it with their balance
    ''' at the year's end (entries of the accounts under each counted), those with no balance left out but the group's own.
    ''' </summary>
    <Fact>
    Public Sub BalancoPatrimonialDoGrupoPeloPlanoDeContas()
        api.Executar("INSERT INTO Balanco (NumMsc_bal, Ano_bal, Tipo_bal, GrupoAtivoPassivo_bal, BalancoPersonalizado_bal) VALUES (13060, 2024, 1, '1', 0)")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Conta_plc, Ano_plc, Desc_plc, ResCnt_plc, Tipo_plc) VALUES (13060, '1', 2024, 'Ativo', '-1', 0), " &
                     "(13060, '1.1', 2024, 'Caixa', '-1', 1), (13060, '1.2', 2024, 'Bancos', '-1', 1), (13060, '1.3', 2024, 'Outros', 'OUT', 1), (13060, '2', 2024, 'Passivo', '-1', 0)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, NumMsc_lf, Ano_lf, Data_lf, Conta_lf, Acao_lf, Valor_lf) VALUES " &
                     "(13060, 1, 13060, 2024, '2024-03-10', '1.1', 'D', 100), (13060, 2, 13060, 2024, '2024-04-10', '1.3', 'D', 30), (13060, 3, 13060, 2024, '2024-04-10', '2', 'C', 130)")

        Dim contas = Linhas(api.Postar("RelatorioContabil/ConsultarDadosBalancoPatrimonial", "{""ano_fiscal"":2024,""numero_mascara"":13060,""empresas"":""13060"",""tipo_fechamento"":0," &
                                        """configura_manual"":false,""grupo"":""1"",""tipo_lancamento"":0,""mes"":12}"))

        Assert.Equal({"1 Ativo -130", "1.1 Caixa -100"}, contas.Select(Function(c) $"{c("Conta")} {c("Descricao")} {CDec(c("Saldo"))}"))
    End Sub

    ''' <summary>
    ''' The balance sheet of fiscal and corporate entries together gives the corporate opening balance (an entry dated
    ''' before the year) as the corporate previous balance, not as the fiscal one.
    ''' </summary>
    <Fact>
    Public Sub BalancoFiscalESocietarioDaOSaldoAnteriorSocietario()
        api.Executar("INSERT INTO Balanco (NumMsc_bal, Ano_bal, Tipo_bal, GrupoAtivoPassivo_bal, BalancoPersonalizado_bal) VALUES (32760, 2024, 1, '1', 0)")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Conta_plc, Ano_plc, Desc_plc, ResCnt_plc, Tipo_plc) VALUES (32760, '1', 2024, 'Ativo', '-1', 0), (32760, '1.1', 2024, 'Caixa', '-1', 1)")
        api.Executar("INSERT INTO LancSocietario (Empresa_ls, Num_ls, NumMsc_ls, Ano_ls, Data_ls, Conta_ls, Acao_ls, ValLanc_ls) VALUES (32760, 60000, 32760, 2024, '2023-12-20', '1.1', 'D', 40)")

        Dim contas = Linhas(api.Postar("RelatorioContabil/ConsultarDadosBalancoPatrimonial", "{""ano_fiscal"":2024,""numero_mascara"":32760,""empresas"":""32760"",""tipo_fechamento"":0," &
                                        """configura_manual"":false,""grupo"":""1"",""tipo_lancamento"":2,""mes"":12}"))

        Assert.Equal({"1 0 -40", "1.1 0 -40"}, contas.Select(Function(c) $"{c("Conta")} {CDec(c("SaldoAnterior"))} {CDec(c("SaldoSocietarioAnterior"))}"))
    End Sub
End Class
