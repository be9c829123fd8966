' The template structure of the works groups (025 GerParametrizacoesGrupo) on the stand-in: each service
' row takes the number the database gives it, and its materials are tied to that number, whether saved one
' insert at a time or queued in one batch. An input put in a budget composition (025 GerOrcamento) takes
' what the caller leaves out from the input's register, and its unit goes into the budget. A budget service's
' follow-up counts as outside its period by month. The months of a period (025 GerGestaoFechamentoObras) come
' each with the works still open in it, a closed month with none.
Imports Talledex.UAU.Repositorio

<Collection("Banco")>
Public Class ObrasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    Private Function Servico(ByVal numPpl As Integer, ByVal codigo As String) As PlanTotalPadraoInfo
        Return New PlanTotalPadraoInfo With {.NumPpl_plt = numPpl, .Item_plt = "01", .Serv_plt = codigo, .Descr_plt = codigo, .Custo_plt = "", .Unid_plt = "m2",
                                           .Id_plt = 1, .G1g2_plt = 1, .ProdEq_plt = 0, .Anexos_plt = 0, .Qtde_plt = 2, .RateioCRD_plt = False,
                                           .ValidarCusto_plt = False, .TipoControle_plt = 0, .Integrado_plt = False, .AtInat_plt = 0}
    End Function

    Private Function Materiais(ByVal codigo As String) As List(Of PlanInsumoPadraoInfo)
        Return New List(Of PlanInsumoPadraoInfo) From {New PlanInsumoPadraoInfo With {.CodIns_pi = "I" & codigo, .NumPpl_pi = 99, .AtInat_pi = 0, .Unid_pi = "m2", .UsrAlt_pi = "ana", .DataAlt_pi = Date.Today}}
    End Function

    Private Function MateriaisLigados(ByVal numPpl As Integer) As IEnumerable(Of String)
        Dim ligados As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter($"SELECT CodIns_pi, Serv_plt, NumPpl_pi FROM PlanInsumoPadrao INNER JOIN PlanTotalPadrao ON Num_plt = NumPlt_pi WHERE NumPpl_pi = {numPpl} ORDER BY CodIns_pi", _banco.Conexao)
            adaptador.Fill(ligados)
        End Using
        Return ligados.Rows.Cast(Of DataRow)().Select(Function(r) $"{r(0)} {r(1)} {r(2)}").ToList()
    End Function

    <Fact>
    Public Sub MateriaisDoServicoPadraoFicamComONumeroDadoAoServico()
        Using grupos As New Talledex.UAU.Obras.GerParametrizacoesGrupo
            For Each codigo In {"S01", "S02"}
                grupos.GravarServicoInsumoEstruturaPadrao(Servico(5, codigo), Materiais(codigo))
            Next
        End Using
        Assert.Equal({"IS01 S01 5", "IS02 S02 5"}, MateriaisLigados(5))
    End Sub

    <Fact>
    Public Sub EmLoteOsMateriaisFicamComOServicoInseridoAntesDeles()
        Using grupos As New Talledex.UAU.Obras.GerParametrizacoesGrupo
            For Each codigo In {"T01", "T02"}
                grupos.GravarServicoInsumoEstruturaPadraoEmMassa(Servico(6, codigo), Materiais(codigo))
            Next
            grupos.ExecutarComando()
        End Using
        Assert.Equal({"IT01 T01 6", "IT02 T02 6"}, MateriaisLigados(6))
    End Sub

    <Fact>
    Public Sub AcompanhamentoDoServicoSoFicaForaDoPeriodoEmOutroMes()
        _banco.Executar("INSERT INTO PlanilhaAcServico (Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas, Num_pas, Qtde_pas) " &
                        "VALUES (1, 'OB01', 1, 'S01', '01.01', '2026-03-01', 1, 5)")
        Dim orcamento As New Talledex.UAU.Obras.GerOrcamento
        Assert.False(orcamento.VerificarAcompForaPeriodo(1, "OB01", 1, "S01", "01.01", #1/15/2026#, #3/10/2026#))
        Assert.True(orcamento.VerificarAcompForaPeriodo(1, "OB01", 1, "S01", "01.01", "", #2/28/2026#))
    End Sub

    <Fact>
    Public Sub InsumoPostoNaComposicaoDoOrcamentoLevaPrecoEUnidadeDoCadastro()
        _banco.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('INSO1', 'Areia', 'm3', 12.5, 3, 0, 0);
                         INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, CivilPes_pla) VALUES (1, 'OB01', 7, 'COMPO1', '01', 1)")
        Dim orcamento As New Talledex.UAU.Obras.GerOrcamento
        orcamento.PrepararCInsOrcaParaInserir(1, "OB01", 7, "INSO1", "COMPO1", 2, Nothing, Nothing, Nothing)
        orcamento.InserirCInsOrca()
        orcamento.InserirInsumoOrca()

        Dim gravado As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT Coef_cio, Preco_cio, Tipo_cio, CivilPes_cio, CodUn_InsO FROM CInsOrca INNER JOIN InsumoOrca ON CodIns_InsO = Ins_cio AND CodOrc_InsO = NumOrca_cio WHERE Comp_cio = 'COMPO1'", _banco.Conexao)
            adaptador.Fill(gravado)
        End Using
        Assert.Equal("2.0000000000 12.5000000000 3 1 m3", String.Join(" ", gravado.Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))
    End Sub

    <Fact>
    Public Sub MesFechadoDaObraVoltaSemObraNosMesesDoPeriodo()
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Dtini_obr, Dtfim_obr, Status_obr) VALUES (31, 'FO1', 'Fechamento', '2025-12-01', '2026-12-31', 0);
                         INSERT INTO ObrUsr (Usr_uo, Obr_uo, Emp_uo) VALUES ('fech', 'FO1', 31);
                         INSERT INTO Volta (Empresa_vo, Obra_vo, Mes_vo) VALUES (31, 'FO1', '2026-02-01')")
        Dim meses As New List(Of String)
        Dim rs = New Talledex.UAU.Obras.GerGestaoFechamentoObras().ConsultarObrasAbertasNoPeriodo("fech", #1/1/2026#, #3/10/2026#)
        While Not rs.EOF
            meses.Add($"{CDate(rs.Fields("MesRef").Value):MM} {rs.Fields("CodigoObra").Value}")
            rs.MoveNext()
        End While
        Assert.Equal({"01 FO1", "02 ", "03 FO1"}, meses.OrderBy(Function(m) m))
    End Sub

    ''' <summary>
    ''' A new composition (025 AtualizacaoComposicoesEmLote, as Composicoes/InserirComposicoes saves one under the signed-in user)
    ''' is written with its quality row, the unit as registered; one whose code is taken, or given by an inactive user, is refused.
    ''' </summary>
    <Fact>
    Public Sub ComposicaoNovaGravadaComSGQEARepetidaOuDeUsuarioInativoRecusada()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U31070', 'Ana', 0), ('U31071', 'Rui', 1);
                         INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U31070', 'OBCOMGER', 126), ('U31071', 'OBCOMGER', 126);
                         INSERT INTO Unidade (Cod_Un, Descricao_Un, AtInat_Un) VALUES ('M31', 'Metro 31070', 0)")
        Dim gravar = Function(codigo As String, usuario As String)
                         Dim modelo As New Talledex.UAU.Comp.ComposicoesModelo
                         For Each campo In {("codigo", CObj(codigo)), ("descricao", "Pintura 31070"), ("unidade", "m31"), ("status", CByte(0)), ("statusConfirmacao", CByte(0)),
                                            ("producaoDeEquipe", 1.0), ("tipoCusto", "d"), ("tipoComposicao", CByte(0)), ("usuario", usuario), ("dataCadastro", Date.Today)}
                             modelo.SetValueColumn(campo.Item1, campo.Item2, True)
                         Next
                         Return New Talledex.UAU.Obras.AtualizacaoComposicoesEmLote().GravarComposicoesGeral(modelo).Mensagem
                     End Function

        Assert.Equal("", gravar("C31070", "u31070"))
        Dim gravada As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT Descr_comp, Unid_comp, Custo_comp, UsrCad_comp, Controlar_Comp FROM Composicoes INNER JOIN ComposicoesSGQ ON CodComp_comp = Cod_comp WHERE Cod_comp = 'C31070'", _banco.Conexao)
            adaptador.Fill(gravada)
        End Using
        Assert.Equal("Pintura 31070 M31 D U31070 False", String.Join(" ", gravada.Rows.Cast(Of DataRow)().Single().ItemArray))
        Assert.Equal("O código 'C31070' já existe no cadastro de composições.", gravar("C31070", "U31070"))
        Assert.Equal("O usuário 'U31071' está inativo.", gravar("C31071", "U31071"))
    End Sub

    ''' <summary>
    ''' A budget service (025 Orcamento, as Orcamento/ExcluirServicoOrcamento deletes one for the signed-in user) is not deleted
    ''' with no user, nor while it has a follow-up or a schedule distribution; one with neither goes with its composition's inputs.
    ''' </summary>
    <Fact>
    Public Sub ServicoDoOrcamentoSoExcluidoSemAcompanhamentoNemCronograma()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U31140', 'Ana', 0);
                         INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (31140, 'O3114', 1, 'Torre');
                         INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (31140, 'O3114', 1, 'S31140', '01', 10), (31140, 'O3114', 1, 'S31141', '02', 10), (31140, 'O3114', 1, 'S31142', '03', 10);
                         INSERT INTO PlanilhaAcServico (Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas, Num_pas, Qtde_pas) VALUES (31140, 'O3114', 1, 'S31140', '01', '2024-01-01', 1, 2);
                         INSERT INTO PlanilhaCronograma (Empresa_plm, Obra_plm, NumOrca_plm, Serv_plm, Item_plm, Periodo_plm, Qtde_plm) VALUES (31140, 'O3114', 1, 'S31141', '02', '2024-01-01', 3);
                         INSERT INTO CInsOrca (Empresa_cio, Obra_cio, NumOrca_cio, Comp_cio, Ins_cio, Coef_cio, Preco_cio, Tipo_cio, Encargo_cio, TIns_cio, CivilPes_cio) VALUES (31140, 'O3114', 1, 'S31142', 'I31142', 2, 5, 3, 0, 0, 0)")
        Dim excluir = Function(item As String, servico As String, usuario As String) New Talledex.UAU.Obras.Classes.Orcamento(31140, "O3114", 1, item, servico, usuario).ExcluirServicoOuItemOrcamento().Mensagem

        Assert.Equal("O usuário deve ser informado, verifique.", excluir("03", "S31142", ""))
        Assert.Equal("Este serviço não poderá ser excluído da planilha pois possui acompanhamento no cronograma, verifique.", excluir("01", "S31140", "U31140"))
        Assert.Equal("O serviço S31141 possui distribuição no cronograma de orçamento, verifique.", excluir("02", "S31141", "U31140"))
        Assert.Equal("", excluir("03", "S31142", "U31140"))
        Dim restantes As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT Serv_pla FROM Planilha WHERE Empresa_pla = 31140 UNION ALL SELECT Ins_cio FROM CInsOrca WHERE Empresa_cio = 31140", _banco.Conexao)
            adaptador.Fill(restantes)
        End Using
        Assert.Equal({"S31140", "S31141"}, restantes.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).OrderBy(Function(c) c))
    End Sub

    ''' <summary>
    ''' A budget service deleted (025 Orcamento, as Orcamento/ExcluirServicoOrcamento deletes one for the signed-in user) takes
    ''' its own structures and their schedule with it; another service of the same item keeps its own.
    ''' </summary>
    <Fact>
    Public Sub ServicoDoOrcamentoExcluidoLevaSoAsSuasEstruturas()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U21700', 'Ana', 0);
                         INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (21700, 'O2170', 1, 'Torre');
                         INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (21700, 'O2170', 1, 'S21700', '01', 10), (21700, 'O2170', 1, 'S21701', '01', 10);
                         INSERT INTO EstruturaOrca (Empresa_eo, Obra_eo, NumOrca_eo, Item_eo, Serv_eo, Sequencia_eo, Tipo_eo, Qtde_eo) VALUES (21700, 'O2170', 1, '01', 'S21700', '1', 1, 10), (21700, 'O2170', 1, '01', 'S21701', '1', 1, 10);
                         INSERT INTO EstruturaOrcaCronograma (Empresa_eoc, Obra_eoc, NumOrca_eoc, Serv_eoc, Item_eoc, Periodo_eoc, Sequencia_eoc, Qtde_eoc) VALUES (21700, 'O2170', 1, 'S21701', '01', '2024-01-01', '1', 4)")

        Assert.Equal("", New Talledex.UAU.Obras.Classes.Orcamento(21700, "O2170", 1, "01", "S21700", "U21700").ExcluirServicoOuItemOrcamento().Mensagem)
        Assert.Equal("S21701 S21701", _banco.Consultar("SELECT MIN(Serv_eo) + ' ' + MAX(Serv_eoc) FROM EstruturaOrca, EstruturaOrcaCronograma WHERE Empresa_eo = 21700 AND Empresa_eoc = 21700"))
    End Sub

    ''' <summary>GerEmpresas.ConsultarEmpresasDoUsuario: the companies of the user's works, not another user's.</summary>
    <Fact>
    Public Sub EmpresasDoUsuarioSaoAsDasObrasDele()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32760, 'E32760'), (32761, 'E32761');
                         INSERT INTO ObrUsr (Usr_uo, Obr_uo, Emp_uo) VALUES ('U32760', 'O3276', 32760), ('U32761', 'O3276', 32761)")
        Using empresas As New Talledex.UAU.Comp.GerEmpresas
            Dim lidas = empresas.ConsultarEmpresasDoUsuario("U32760")
            Assert.Equal({"32760"}, lidas.GetDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Codigo_emp"))))
        End Using
    End Sub

    ''' <summary>
    ''' 025 Orcamento.AlterarServicoOrcamento (Orcamento/AlterarServicoOrcamento, for the signed-in user): a new
    ''' quantity with a start date past the stored end date is refused with its reason and the quantity stays.
    ''' </summary>
    <Fact>
    Public Sub ServicoDoOrcamentoComDataInicialAposAFinalNaoTemAQuantidadeAlterada()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U51010', 'Ana', 0);
                         INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U51010', 'OBORCOBR', 126);
                         INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, ControlaServExterno_obr) VALUES (32754, 'H5A', 'Torre', 0, 0);
                         INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (32754, 'H5A', 1, 'Torre');
                         INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Dini_pla, Dfim_pla) VALUES (32754, 'H5A', 1, 'S51010', '01', 100, '2024-01-01', '2024-03-31')")

        Dim retorno = New Talledex.UAU.Obras.Classes.Orcamento(32754, "H5A", 1, "01", "S51010", "U51010").AlterarServicoOrcamento(150, #2024-04-01#, Nothing)

        Assert.Equal("A data inicial não pode ser maior do que a final: 31/03/2024", retorno)
        Dim quantidade As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT Qdade_pla FROM Planilha WHERE Empresa_pla = 32754", _banco.Conexao)
            adaptador.Fill(quantidade)
        End Using
        Assert.Equal(100, CDbl(quantidade.Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' 025 Orcamento.AlterarServicoOrcamento by the service's external integration code (Orcamento/AlterarServicoOrcamento, for
    ''' the signed-in user): a service whose code is written in small letters ("ext-24510")
    ''' is found by that code and gets the new quantity.
    ''' </summary>
    <Fact>
    Public Sub ServicoDoOrcamentoAlteradoPeloCodigoExternoEmMinusculas()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U24510', 'Ana', 0);
                         INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U24510', 'OBORCOBR', 126);
                         INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, ControlaServExterno_obr) VALUES (24510, 'H245', 'Torre', 0, 0);
                         INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (24510, 'H245', 1, 'Torre');
                         INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, CodExternoInteg_pla) VALUES (24510, 'H245', 1, 'S24510', '01', 100, 'ext-24510')")
        Dim orcamento As New Talledex.UAU.Obras.Classes.Orcamento(24510, "H245", 1, "01", "S24510", "U24510") With {.codExternoIntegracao = "ext-24510"}

        Dim retorno = orcamento.AlterarServicoOrcamento(150, Nothing, Nothing)

        Assert.Equal("", retorno)
        Assert.Equal(150.0, CDbl(_banco.Consultar("SELECT Qdade_pla FROM Planilha WHERE Empresa_pla = 24510")))
    End Sub

    ''' <summary>
    ''' 004 GerConfiguracoesUAU.GravarConfigEmpresas, through which the works groups' settings (025 GerParametrizacoesGrupo, which
    ''' no route of the API reaches) are written to each company of the group: a company's purchase order note of 300 characters
    ''' (WobsEmpresaOc, ConfigEmpresas.Valor_cfg VARCHAR(3000)) is stored and read back whole.
    ''' </summary>
    <Fact>
    Public Sub ConfiguracaoDaEmpresaGravadaComTextoLongoInteiro()
        Dim observacao As String = New String("x"c, 299) & "y"
        Using configuracoes As New Talledex.UAU.Comp.GerConfiguracoesUAU
            configuracoes.GravarConfigEmpresas(24600, 0, 0, "WobsEmpresaOc", observacao)

            Assert.Equal(observacao, configuracoes.ConsultaConfigEmpresa(24600, "WobsEmpresaOc"))
        End Using
        Assert.Equal(300, CInt(_banco.Consultar("SELECT LEN(Valor_cfg) FROM ConfigEmpresas WHERE CodEmp_cfg = 24600 AND Configuracao_cfg = 'WobsEmpresaOc'")))
    End Sub

    ''' <summary>
    ''' 025 AtualizacaoInsumosEmLote.GravarInsumosGeral (InsumosGeral/AtualizarInsumosGeral, whose request can't name a supply's
    ''' own replacement code): a supply made inactive while it carries a replacement code is left unsaved and the answer names
    ''' it under the refusal of supplies that cannot be made inactive.
    ''' </summary>
    <Fact>
    Public Sub InsumoComCodigoDeSubstituicaoNaoEInativadoEARecusaVemNaResposta()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U26500', 'Ana', 0);
                         INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U26500', 'OBINSGER', 126);
                         INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec');
                         INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, AtInat_ins) VALUES ('I26500', 'Areia 26500', 'M3', 0), ('I26501', 'Areia fina 26501', 'M3', 0)")
        Dim insumo As New Talledex.UAU.Comp.InsumosGeralModelo With {.codigoInsumoSubstituir = "I26501"}
        insumo.SetValueColumn("codigo", "I26500")
        insumo.SetValueColumn("status", 1, True)

        Dim resultado = New Talledex.UAU.Obras.AtualizacaoInsumosEmLote().GravarInsumosGeral(New List(Of Talledex.UAU.Comp.InsumosGeralModelo) From {insumo}, "U26500")

        Assert.Contains("Os insumos abaixo não podem ser inativados", resultado.Mensagem)
        Assert.False(resultado.Sucesso)
        Assert.Equal(0, CInt(_banco.Consultar("SELECT AtInat_ins FROM InsumosGeral WHERE Cod_ins = 'I26500'")))
    End Sub

    ''' <summary>
    ''' 025 AtualizacaoInsumosEmLote.GravarInsumosGeral (InsumosGeral/InserirInsumosGeral, for the signed-in user, which the API's
    ''' tests can't give): a new supply, its code, description and user marked as the route marks them, is stored with them and
    ''' the fields sent, and gets its quality row.
    ''' </summary>
    <Fact>
    Public Sub InsumoNovoGravadoComCodigoDescricaoECamposEnviados()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U13430', 'Ana', 0);
                         INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U13430', 'OBINSGER', 126);
                         INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        Dim insumo As New Talledex.UAU.Comp.InsumosGeralModelo
        For Each campo In {("codigo", CObj("I13430")), ("descricao", "Cimento 13430"), ("usuario", "U13430"), ("preco", 25.5), ("status", CByte(0)), ("dataCadastro", Date.Today)}
            insumo.SetValueColumn(campo.Item1, campo.Item2, True)
        Next

        Dim resultado = New Talledex.UAU.Obras.AtualizacaoInsumosEmLote().GravarInsumosGeral(insumo)

        Assert.Equal("", resultado.Mensagem)
        Assert.Equal("Cimento 13430 25.5 U13430 0 1", _banco.Consultar("SELECT Descr_ins + ' ' + CAST(CAST(Preco_ins AS FLOAT) AS VARCHAR(20)) + ' ' + QuemCad_ins + ' ' + CAST(AtInat_ins AS VARCHAR(3)) + ' ' + CAST((SELECT COUNT(*) FROM InsumosSGQ WHERE CodInsumo_ins = 'I13430') AS VARCHAR(3)) FROM InsumosGeral WHERE Cod_ins = 'I13430'"))
    End Sub

    ''' <summary>
    ''' 004 MetodosGerais.PreCarregarCodigos, through the code lookups of supplies and compositions that 025
    ''' AtualizacaoInsumosEmLote makes (and that of logins): a code with an apostrophe is found with the other codes of the list.
    ''' </summary>
    <Fact>
    Public Sub CodigoComApostrofoEncontradoEntreOsCodigosExistentes()
        _banco.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('D''AV26520', 'Areia 26520', 'M3'), ('I26521', 'Brita 26521', 'M3');
                         INSERT INTO Composicoes (Cod_comp, Descr_comp) VALUES ('D''AV26522', 'Reboco 26522');
                         INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('D''AV2653', 'Ana', 0), ('U26531', 'Rui', 0)")

        Assert.Equal({"D'AV26520", "I26521"}, New Talledex.UAU.Comp.GerInsumosGeral().ConsultarCodigosExistentes({"D'AV26520", "I26521", "I26523"}).OrderBy(Function(c) c, StringComparer.Ordinal))
        Assert.Equal({"D'AV26522"}, New Talledex.UAU.Comp.GerComposicoes().ConsultarCodigosExistentes({"D'AV26522", "I26521"}))
        Assert.Equal({"D'AV2653", "U26531"}, New Talledex.UAU.Comp.GerUsuarios().ConsultarCodigosExistentes({"D'AV2653", "U26531"}).OrderBy(Function(c) c, StringComparer.Ordinal))
    End Sub

    ''' <summary>
    ''' 025 GerGestaoOrcamento.GravarPredPlanServOrcaGe: with the budget stored under two snapshots, the predecessor link copied
    ''' to the second joins that snapshot's rows only, once.
    ''' </summary>
    <Fact>
    Public Sub PredecessoraDaGestaoLigaSoAsLinhasDaMesmaGestao()
        _banco.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla) VALUES (3130, 'PG31', 1, 'SA', '01'), (3130, 'PG31', 1, 'SB', '02');
                         INSERT INTO PlanilhaGe (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, NumGe_pla) VALUES (3130, 'PG31', 1, 'SA', '01', 1), (3130, 'PG31', 1, 'SB', '02', 1), (3130, 'PG31', 1, 'SA', '01', 2), (3130, 'PG31', 1, 'SB', '02', 2);
                         INSERT INTO PredPlanServOrca (Num_opps, NumPla_opps, NumPlaPred_opps, Tipo_opps, Latencia_opps)
                         SELECT 3130, a.Num_pla, b.Num_pla, 1, 0 FROM Planilha AS a, Planilha AS b WHERE a.Empresa_pla = 3130 AND a.Serv_pla = 'SA' AND b.Empresa_pla = 3130 AND b.Serv_pla = 'SB'")

        Assert.True(New Talledex.UAU.Obras.GerGestaoOrcamento().GravarPredPlanServOrcaGe(3130, "PG31", 1, 2).Sucesso)

        Dim ligadas As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT a.Serv_pla, a.NumGe_pla, b.Serv_pla, b.NumGe_pla FROM PredPlanServOrcaGe INNER JOIN PlanilhaGe AS a ON a.Num_pla = NumPla_opps INNER JOIN PlanilhaGe AS b ON b.Num_pla = NumPlaPred_opps WHERE a.Empresa_pla = 3130 AND NumGe_opps = 2", _banco.Conexao)
            adaptador.Fill(ligadas)
        End Using
        Assert.Equal({"SA 2 SB 2"}, ligadas.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray)))
    End Sub

    ''' <summary>GerEmpresas.ConsultaEmpresaPorRaizCNPJ: the companies whose CNPJ has the same first eight digits, not another root.</summary>
    <Fact>
    Public Sub EmpresasDaMesmaRaizDeCnpjSaoSoAsDeMesmosOitoPrimeirosDigitos()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (24770, 'Matriz 24770', '24770000000100'), (24771, 'Filial 24771', '24770000000200'), (24772, 'Outra 24772', '14770000000100')")
        Using empresas As New Talledex.UAU.Comp.GerEmpresas
            Dim rs = empresas.ConsultaEmpresaPorRaizCNPJ(24770)
            Dim codigos As New List(Of String)
            While Not rs.EOF
                codigos.Add(CStr(rs.Fields("Codigo_emp").Value))
                rs.MoveNext()
            End While
            Assert.Equal({"24770", "24771"}, codigos.OrderBy(Function(c) c))
        End Using
    End Sub

    ''' <summary>Deleting one asset's depreciation keeps the monthly rows of the other asset of the same process.</summary>
    <Fact>
    Public Sub ExcluirDepreciacaoDeUmPatrimonioMantemAsDosOutrosDoProcesso()
        _banco.Executar("INSERT INTO DepreciacaoMes (NumPat_DepMes, Ano_DepMes, Empresa_DepMes, NumProc_DepMes, Obra_DepMes, CodIns_DepMes, DataDepreciacao_DepMes, Valor_DepMes, Taxa_DepMes, ValDiferenca_DepMes) " &
                        "VALUES (9701, 2026, 9701, 970, 'DP97', 'INS97', '2026-01-31', 10, 1, 0), (9702, 2026, 9701, 970, 'DP97', 'INS97', '2026-01-31', 20, 1, 0)")

        Dim resultado = New Talledex.UAU.Comp.GerPatrimonio().ExcluirDepreciacaoPatrimonio(9701, "DP97", 970, 9701)

        Assert.True(resultado.Sucesso)
        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM DepreciacaoMes WHERE NumPat_DepMes = 9701")))
        Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM DepreciacaoMes WHERE NumPat_DepMes = 9702")))
    End Sub

    ''' <summary>
    ''' 025 GerContaTributo.GravarParcelasContaTributo: when the year's instalments of an account whose unit is not registered
    ''' can't be deleted, the new ones are refused and the instalment already there stays.
    ''' </summary>
    <Fact>
    Public Sub ParcelasDaContaSemUnidadeCadastradaSaoRecusadasEAExistenteFica()
        _banco.Executar("INSERT INTO ContaTributo (Tipo_ct, Num_ct, Descr_ct, Empresa_ct, ProdUnid_ct, NumPerUnid_ct) VALUES (1, 11571, 'IPTU 11571', 11571, 11571, 1);
                         INSERT INTO ContaTributoParcela (TipoCt_ctp, NumCt_ctp, AnoExercicio_ctp, Parcela_ctp, Vencimento_ctp, Valor_ctp, TotalParc_ctp) VALUES (1, 11571, 2026, 1, '2026-01-10', 100, 1)")
        Dim parcelas As New ContaTributoParcelaInfo With {.TipoCt_ctp = 1, .NumCt_ctp = 11571, .AnoExercicio_ctp = 2026, .Vencimento_ctp = #2026-02-10#, .Valor_ctp = 50,
                                                          .TotalParc_ctp = 2, .Situacao_ctp = 0, .UsrCad_ctp = "ana", .DataCad_ctp = Date.Today}

        Assert.False(New Talledex.UAU.Obras.GerContaTributo().GravarParcelasContaTributo(parcelas).Sucesso)
        Assert.Equal("1 100", _banco.Consultar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(CAST(MAX(Valor_ctp) AS INT) AS VARCHAR) FROM ContaTributoParcela WHERE NumCt_ctp = 11571"))
    End Sub

    ''' <summary>025 GerCurvaABC.InserirCurvaABC: a budget numbered above 32767 gets its ABC curve, the first snapshot of that budget.</summary>
    <Fact>
    Public Sub CurvaABCDeOrcamentoDeNumeroAcimaDe32767EGravada()
        _banco.Executar("INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (11572, 'CA157', 40000, 'Torre')")

        Using curvas As New Talledex.UAU.Obras.GerCurvaABC
            Assert.True(curvas.InserirCurvaABC(11572, "CA157", 40000, "ana", 0).Sucesso)
        End Using
        Assert.Equal("40000 1", _banco.Consultar("SELECT CAST(CodOrc_abc AS VARCHAR) + ' ' + CAST(NumGestao_abc AS VARCHAR) FROM CurvaABC WHERE EmpresaOrc_abc = 11572 AND ObraOrc_abc = 'CA157'"))
    End Sub

    ''' <summary>025 GerGestaoOrcamento.ConsultaCronograma filtered by a service whose code has an apostrophe: the query lists that service only.</summary>
    <Fact>
    Public Sub CronogramaFiltradoPorServicoComApostrofoListaSoEsseServico()
        _banco.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Descr_pla, Qdade_pla) VALUES (12041, 'CR120', 1, 'D''AGUA', '01', 'Caixa', 1), (12041, 'CR120', 1, 'S120', '01', 'Piso', 1)")
        Dim itens As New Talledex.UAU.Comp.XArrayNet
        itens.ReDim(0, 0)
        itens(0) = "01"
        Dim cronograma As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter(New Talledex.UAU.Obras.GerGestaoOrcamento().ConsultaCronograma(12041, "CR120", 1, "03/01/2026", 1, False, True, "'D'AGUA'", {True, False, False, False, False, False, False, False}, itens, itens), _banco.Conexao)
            adaptador.Fill(cronograma)
        End Using
        Assert.Equal({"D'AGUA"}, cronograma.Rows.Cast(Of DataRow)().Select(Function(r) r("Serv_plm").ToString()))
    End Sub

    ''' <summary>
    ''' 004 GerObras.AjustaCurvaObra (no route of the API reaches it) with a period that now ends in February: the curve's
    ''' March goes from the curve and its history, and January and February stay.
    ''' </summary>
    <Fact>
    Public Sub CurvaDaObraComFimAntecipadoPerdeOsMesesDepoisDoFim()
        _banco.Executar("INSERT INTO CurvaObraPercentual (Empresa_cop, Obra_cop, Mes_cop, Percent_cop) VALUES (31240, 'CV312', '2024-01-01', 30), (31240, 'CV312', '2024-02-01', 30), (31240, 'CV312', '2024-03-01', 40)")
        _banco.Executar("INSERT INTO CurvaObraPercentualHist (Empresa_coph, Obra_coph, Mes_coph, Percent_coph) VALUES (31240, 'CV312', '2024-01-01', 30), (31240, 'CV312', '2024-03-01', 40)")

        Call New Talledex.UAU.Comp.GerObras().AjustaCurvaObra(31240, "CV312", #2024-01-01#, #2024-02-01#)

        Assert.Equal("2 1", _banco.Consultar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST((SELECT COUNT(*) FROM CurvaObraPercentualHist WHERE Empresa_coph = 31240) AS VARCHAR) FROM CurvaObraPercentual WHERE Empresa_cop = 31240"))
    End Sub
End Class
