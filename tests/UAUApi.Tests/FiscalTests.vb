Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class FiscalTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The fiscal service codes listed are the active ones, each with its number.</summary>
    <Fact>
    Public Sub CodigosDeServicoFiscalSoOsAtivos()
        api.Executar("INSERT INTO CodigoServicoFiscal (Descr_csf, AtInat_csf) VALUES ('Servico 7000 ativo', 0), ('Servico 7000 inativo', 1)")
        Dim numero = CStr(api.Executar("SELECT Num_csf FROM CodigoServicoFiscal WHERE Descr_csf = 'Servico 7000 ativo'"))

        Dim codigos = JArray.Parse(api.Postar("Fiscal/BuscarCodigoServicoFiscal", "{}"))

        Assert.Equal({numero & " Servico 7000 ativo"}, codigos.Where(Function(c) CStr(c("Descricao")).StartsWith("Servico 7000")).Select(Function(c) $"{c("Codigo")} {c("Descricao")}"))
    End Sub

    ''' <summary>An accounting entry pair (debit and credit of one sequence) sent as XML is written to the fiscal entries of the company, the import's log answering success.</summary>
    <Fact>
    Public Sub LancamentosContabeisImportadosSaoGravados()
        api.Permitir("CLIMPDADOS")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (12050, 'Contabil Doze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (12050, 'LF1', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (12050, 'LF1', 'TESTES')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (12050, 2024, 12050)")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Ano_plc, Conta_plc, ResCnt_plc, Desc_plc) VALUES (12050, 2024, '1.1.12050', '0', 'Caixa'), (12050, 2024, '2.1.12050', '0', 'Fornecedores')")
        Dim lancamento = Function(conta As String, acao As String) $"<LancamentoFiscal><Empresa>12050</Empresa><Data>2024-05-15</Data><Valor>150.25</Valor><Conta>{conta}</Conta>" &
            $"<Acao>{acao}</Acao><Historico>Compra 12050</Historico><Obra>LF1</Obra><NumSequencia>1</NumSequencia><TipoLancamento>0</TipoLancamento><ContaContraPartida/><Doc/><NumCheque/><CategoriaMovimentacaoFinanceira/><IDLanc_LF/><OBS_LF/></LancamentoFiscal>"
        Dim xml = "<Lancamentos xmlns=""http://www.erp.example"">" & lancamento("1.1.12050", "D") & lancamento("2.1.12050", "C") & "</Lancamentos>"

        Dim log = api.Postar("Fiscal/ImportarLancamentosContabeis", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadoslacamentos_xml = xml}))

        Dim campos = XDocument.Parse(CStr(JToken.Parse(log))).Root.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
        Assert.Equal("true Migração concluída com êxito. Total de registros migrados:  2", campos("sucesso") & " " & campos("mensagem"))
        Dim gravado = Function(conta As String) CStr(api.Executar("SELECT Acao_lf + ' ' + CAST(CAST(Valor_lf AS DECIMAL(10,2)) AS VARCHAR(20)) + ' ' + Obra_lf + ' ' + Historico_lf FROM LancFiscal " &
            $"WHERE Empresa_lf = 12050 AND Conta_lf = '{conta}'"))
        Assert.Equal({"D 150.25 LF1 Compra 12050", "C 150.25 LF1 Compra 12050"}, {gravado("1.1.12050"), gravado("2.1.12050")})
    End Sub

    ''' <summary>Fiscal entries whose XML breaks the entries' schema (a value that is no number) are refused with the schema's reason, and nothing is written.</summary>
    <Fact>
    Public Sub LancamentosFiscaisForaDoEsquemaSaoRecusados()
        Dim xml = "<Lancamentos xmlns=""http://www.erp.example""><LancamentoFiscal><Empresa>12051</Empresa><Data>2024-05-15</Data><Valor>cento</Valor><Conta>1.1</Conta></LancamentoFiscal></Lancamentos>"

        Dim log = api.Postar("Fiscal/ImportarLancamentosFiscais", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadoslacamentos_xml = xml}))

        Dim campos = XDocument.Parse(CStr(JToken.Parse(log))).Root.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
        Assert.Equal("false", campos("sucesso"))
        Assert.StartsWith("Linha 1, Posição 124, Mensagem", campos("mensagem"))
        Assert.Contains("Valor", campos("mensagem"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM LancFiscal WHERE Empresa_lf = 12051")))
    End Sub

    ''' <summary>The CAPs listed are the active ones, each with its code, description and type.</summary>
    <Fact>
    Public Sub CAPsSoOsAtivos()
        api.Executar("INSERT INTO CAP (Codigo_cger, Desc_cger, TipoCap_Cger, AtInat_cger) VALUES ('CAP12060A', 'Material 12060', 1, 0), ('CAP12060B', 'Servico 12060', 2, 1)")

        Dim caps = JArray.Parse(api.Postar("Fiscal/BuscarCAPs", "{}"))

        Assert.Equal({"CAP12060A Material 12060 1"}, caps.Where(Function(c) CStr(c("Codigo")).StartsWith("CAP12060")).Select(Function(c) $"{c("Codigo")} {c("Descricao")} {c("Tipo")}"))
    End Sub

    ''' <summary>
    ''' Accounting entries whose sequence's credits differ from its debits are refused naming the sequence, the date written
    ''' day first or year first, one whose account is not in the company's chart for the year is refused naming the account,
    ''' and balanced ones of two days of a month whose accounting is closed (closing type 4, a later month) are refused with
    ''' the closing's message once, the month of a company being checked once whatever its number of entries; nothing is written.
    ''' </summary>
    <Fact>
    Public Sub LancamentosDesbalanceadosForaDoPlanoOuEmMesFechadoSaoRecusados()
        api.Permitir("CLIMPDADOS")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (28000, 'Contabil 28000')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (28000, 'LF28', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (28000, 'LF28', 'TESTES')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (28000, 2024, 28000)")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Ano_plc, Conta_plc, ResCnt_plc, Desc_plc) VALUES (28000, 2024, '1.1.28000', '0', 'Caixa'), (28000, 2024, '2.1.28000', '0', 'Fornecedores')")
        Dim data = "15/05/2024"
        Dim sequencia = 3
        Dim lancamento = Function(conta As String, acao As String, valor As String) $"<LancamentoFiscal><Empresa>28000</Empresa><Data>{data}</Data><Valor>{valor}</Valor><Conta>{conta}</Conta>" &
            $"<Acao>{acao}</Acao><Historico>Compra 28000</Historico><Obra>LF28</Obra><NumSequencia>{sequencia}</NumSequencia><TipoLancamento>0</TipoLancamento><ContaContraPartida/><Doc/><NumCheque/><CategoriaMovimentacaoFinanceira/><IDLanc_LF/><OBS_LF/></LancamentoFiscal>"
        Dim par = Function(credito As String, valorCredito As String) lancamento("1.1.28000", "D", "150.25") & lancamento(credito, "C", valorCredito)
        Dim importar = Function(pares As String)
                           Dim xml = "<Lancamentos xmlns=""http://www.erp.example"">" & pares & "</Lancamentos>"
                           Dim log = api.Postar("Fiscal/ImportarLancamentosContabeis", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadoslacamentos_xml = xml}))
                           Dim campos = XDocument.Parse(CStr(JToken.Parse(log))).Root.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
                           Return campos("sucesso") & " " & campos("mensagem").Trim()
                       End Function

        Dim desbalanceada = "false *** Somatório de Créditos - Débitos, inconsistentes na sequência de nº 3. ***"
        Assert.Equal(desbalanceada, importar(par("2.1.28000", "150.00")))
        data = "2024-05-15"
        Assert.Equal(desbalanceada, importar(par("2.1.28000", "150.00")))
        Assert.StartsWith("false *** A conta 9.9.28000 não está cadastrada para o ano 2024 da empresa 28000. ***", importar(par("9.9.28000", "150.25")))
        api.Executar("INSERT INTO FechaFiscal (Empresa_Fef, Tipo_Fef, Data_Fef, Status_Fef, ContabilSocietario_fef, EncerramentoAtividade_fef) VALUES (28000, 4, '2024-06-01', 1, 0, 0)")
        Dim dia15 = par("2.1.28000", "150.25")
        data = "2024-05-28"
        sequencia = 4
        Assert.Equal("false Já foi feito o fechamento fiscal contábil 05/2024, ou algum mês posterior.", importar(dia15 & par("2.1.28000", "150.25")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM LancFiscal WHERE Empresa_lf = 28000")))
    End Sub

    ''' <summary>
    ''' Equity entries (type 4) naming investee companies the user works in none of are refused naming them, also when
    ''' the list holds more than two (a type 0 pair adds the 0 of no investee), and nothing is written.
    ''' </summary>
    <Fact>
    Public Sub LancamentosComInvestidasSemPermissaoSaoRecusados()
        api.Permitir("CLIMPDADOS")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32759, 'Contabil 32759' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32759)")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32760, 'Investida 32760' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32760)")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32761, 'Empresa 32761' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32761)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32759, 'LF60', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (32759, 'LF60', 'TESTES')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (32759, 2024, 32759)")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Ano_plc, Conta_plc, ResCnt_plc, Desc_plc) VALUES (32759, 2024, '1.1.60000', '0', 'Caixa'), (32759, 2024, '2.1.60000', '0', 'Participacoes')")
        Dim par = Function(sequencia As Integer, tipo As Integer, investida As String) String.Concat(From acao In {("D", "1.1.60000"), ("C", "2.1.60000")} Select
            $"<LancamentoFiscal><Empresa>32759</Empresa><Data>2024-05-15</Data><Valor>100</Valor><Conta>{acao.Item2}</Conta><Acao>{acao.Item1}</Acao><Historico>Eq 60000</Historico>" &
            $"<Obra>LF60</Obra><NumSequencia>{sequencia}</NumSequencia><TipoLancamento>{tipo}</TipoLancamento><ContaContraPartida/><Doc/><NumCheque/><CategoriaMovimentacaoFinanceira/><IDLanc_LF/><OBS_LF/>{investida}</LancamentoFiscal>")
        Dim xml = "<Lancamentos xmlns=""http://www.erp.example"">" & par(1, 0, "") & par(2, 4, "<EmpresaInvestida>32760</EmpresaInvestida>") &
            par(3, 4, "<EmpresaInvestida>32761</EmpresaInvestida>") & "</Lancamentos>"

        Dim log = api.Postar("Fiscal/ImportarLancamentosContabeis", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadoslacamentos_xml = xml}))

        Dim campos = XDocument.Parse(CStr(JToken.Parse(log))).Root.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
        Assert.Equal("false *** Usuário não tem permissão na(s) empresa(s) investida(s) 0,32760,32761. ***", campos("sucesso") & " " & campos("mensagem").Trim())
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM LancFiscal WHERE Empresa_lf = 32759")))
    End Sub

    ''' <summary>A corporate opening entry (type 2, on 1 January) is written without a sequence number, as a fiscal one is.</summary>
    <Fact>
    Public Sub LancamentoSocietarioDeAberturaSemSequencia()
        api.Permitir("CLIMPDADOS")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32754, 'Contabil 32754')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32754, 'LF54', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (32754, 'LF54', 'TESTES')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (32754, 2024, 32754)")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Ano_plc, Conta_plc, ResCnt_plc, Desc_plc) VALUES (32754, 2024, '1.1.50000', '0', 'Caixa')")
        Dim xml = "<Lancamentos xmlns=""http://www.erp.example""><LancamentoSocietario><Empresa>32754</Empresa><Data>2024-01-01</Data><Valor>80</Valor><Conta>1.1.50000</Conta>" &
            "<Acao>D</Acao><Historico>Abertura 50000</Historico><Obra>LF54</Obra><NumSequencia>1</NumSequencia><ContaContraPartida/><TipoLancamento>2</TipoLancamento></LancamentoSocietario></Lancamentos>"

        api.Postar("Fiscal/ImportarLancamentosContabeis", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadoslacamentos_xml = xml}))

        Assert.Equal("2 nula", CStr(api.Executar("SELECT CAST(Tipo_ls AS VARCHAR) + ' ' + COALESCE(CAST(NumSeq_ls AS VARCHAR), 'nula') FROM LancSocietario WHERE Empresa_ls = 32754")))
    End Sub

    ''' <summary>With the company's WHistoricoContabil written "SIM", an accounting entry pair with no history is refused naming the history, and nothing is written.</summary>
    <Fact>
    Public Sub LancamentosSemHistoricoComHistoricoObrigatorioEmMaiusculasSaoRecusados()
        api.Permitir("CLIMPDADOS")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32764, 'Contabil 32764')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32764, 'LF65', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (32764, 'LF65', 'TESTES')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (32764, 2024, 65000)")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Ano_plc, Conta_plc, ResCnt_plc, Desc_plc) VALUES (65000, 2024, '1.1.65000', '0', 'Caixa'), (65000, 2024, '2.1.65000', '0', 'Fornecedores')")
        api.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (32764, 0, 0, 'WHistoricoContabil', 'SIM')")
        Dim lancamento = Function(conta As String, acao As String) $"<LancamentoFiscal><Empresa>32764</Empresa><Data>2024-05-15</Data><Valor>90</Valor><Conta>{conta}</Conta>" &
            $"<Acao>{acao}</Acao><Historico/><Obra>LF65</Obra><NumSequencia>1</NumSequencia><TipoLancamento>0</TipoLancamento><ContaContraPartida/><Doc/><NumCheque/><CategoriaMovimentacaoFinanceira/><IDLanc_LF/><OBS_LF/></LancamentoFiscal>"
        Dim xml = "<Lancamentos xmlns=""http://www.erp.example"">" & lancamento("1.1.65000", "D") & lancamento("2.1.65000", "C") & "</Lancamentos>"

        Dim log = api.Postar("Fiscal/ImportarLancamentosContabeis", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadoslacamentos_xml = xml}))

        Dim campos = XDocument.Parse(CStr(JToken.Parse(log))).Root.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
        Assert.Equal("false", campos("sucesso"))
        Assert.Contains("HISTORICO (É obrigatório, conforme configuração do sistema.)", campos("mensagem"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM LancFiscal WHERE Empresa_lf = 32764")))
    End Sub

    ''' <summary>
    ''' Fiscal and corporate entries of 1 January whose second sequence opens with a type 2 entry before its equity pair (type 4)
    ''' give that pair a sequence number of its own, not the number of the sequence before it.
    ''' </summary>
    <Fact>
    Public Sub ParDeEquivalenciaAposAberturaNaMesmaSequenciaTemNumeroProprio()
        api.Permitir("CLIMPDADOS")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32740, 'Contabil 32740'), (32741, 'Investida 32741')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32740, 'LF370', 'Sede'), (32741, 'LF371', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (32740, 'LF370', 'TESTES'), (32741, 'LF371', 'TESTES')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (32740, 2024, 32740)")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Ano_plc, Conta_plc, ResCnt_plc, Desc_plc) VALUES (32740, 2024, '1.1.37000', '0', 'Caixa'), (32740, 2024, '2.1.37000', '0', 'Participacoes')")
        Dim lancamento = Function(tipo As String, sequencia As Integer, tipoLanc As Integer, conta As String, acao As String, investida As String) $"<Lancamento{tipo}><Empresa>32740</Empresa><Data>2024-01-01</Data><Valor>50</Valor>" &
            $"<Conta>{conta}</Conta><Acao>{acao}</Acao><Historico>Eq 37000</Historico><Obra>LF370</Obra><NumSequencia>{sequencia}</NumSequencia><ContaContraPartida/><TipoLancamento>{tipoLanc}</TipoLancamento>{If(tipo = "Fiscal", "<Doc/><NumCheque/><CategoriaMovimentacaoFinanceira/>", "")}{investida}</Lancamento{tipo}>"
        Dim lancamentos = Function(tipo As String) lancamento(tipo, 1, 0, "1.1.37000", "D", "") & lancamento(tipo, 1, 0, "2.1.37000", "C", "") & lancamento(tipo, 2, 2, "1.1.37000", "D", "") &
            lancamento(tipo, 2, 4, "1.1.37000", "D", "<EmpresaInvestida>32741</EmpresaInvestida>") & lancamento(tipo, 2, 4, "2.1.37000", "C", "<EmpresaInvestida>32741</EmpresaInvestida>")
        Dim xml = "<Lancamentos xmlns=""http://www.erp.example"">" & lancamentos("Fiscal") & lancamentos("Societario") & "</Lancamentos>"

        api.Postar("Fiscal/ImportarLancamentosContabeis", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadoslacamentos_xml = xml}))

        Assert.Equal("2 1", CStr(api.Executar("SELECT CAST(COUNT(DISTINCT NumSeq_lf) AS VARCHAR) + ' ' + CAST(COUNT(DISTINCT CASE WHEN Tipo_lf = 4 THEN NumSeq_lf END) AS VARCHAR) FROM LancFiscal WHERE Empresa_lf = 32740")))
        Assert.Equal("2 1", CStr(api.Executar("SELECT CAST(COUNT(DISTINCT NumSeq_ls) AS VARCHAR) + ' ' + CAST(COUNT(DISTINCT CASE WHEN Tipo_ls = 4 THEN NumSeq_ls END) AS VARCHAR) FROM LancSocietario WHERE Empresa_ls = 32740")))
    End Sub
End Class
