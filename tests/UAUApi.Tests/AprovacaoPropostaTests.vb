Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' The approval of sale proposals (Proposta/AprovarSolicitacaoPropostaVenda, AprovarListaSolicitacoesPropVenda): an active
''' proposal of company 32720, work AP1, sold by person 32720 to prospect 32720, approved and confirmed in one step.
''' </summary>
<Collection("Api")>
Public Class AprovacaoPropostaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>Active proposal numero with one unit of its own, and the rows it is read and checked with (put in once).</summary>
    Private Sub PropostaAtiva(numero As Integer)
        api.Permitir("CRPROPOSTAVENDA")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32720, 'Empresa 32720' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32720)",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, Dtini_obr) SELECT 32720, 'AP1', 'Torre', 0, '2024-01-01' WHERE NOT EXISTS (SELECT 1 FROM Obras WHERE Empresa_obr = 32720)",
            "INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) SELECT 'TESTES', 32720, 'AP1' WHERE NOT EXISTS (SELECT 1 FROM ObrUsr WHERE Emp_uo = 32720)",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes) SELECT 32720, 'Corretor 32720' WHERE NOT EXISTS (SELECT 1 FROM Pessoas WHERE Cod_pes = 32720)",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPesRespons_ppt) SELECT 32720, 'Ana 32720', 0, '2024-03-01', 'TESTES', 32720 WHERE NOT EXISTS (SELECT 1 FROM Prospect WHERE Num_ppt = 32720)",
            "INSERT INTO Finalidade (Num_fin, Descr_fin) SELECT 32720, 'Moradia' WHERE NOT EXISTS (SELECT 1 FROM Finalidade WHERE Num_fin = 32720)",
            "INSERT INTO Divulgacao (Cod_dvg, Descr_dvg) SELECT 32720, 'Jornal' WHERE NOT EXISTS (SELECT 1 FROM Divulgacao WHERE Cod_dvg = 32720)",
            "INSERT INTO TabNBS (Codigo_nbs, Descr_nbs) SELECT '32720', 'Obras' WHERE NOT EXISTS (SELECT 1 FROM TabNBS WHERE Codigo_nbs = '32720')",
            "INSERT INTO CodigoServicoFiscal (Num_csf, CodigoNbs_csf) SELECT 32720, '32720' WHERE NOT EXISTS (SELECT 1 FROM CodigoServicoFiscal WHERE Num_csf = 32720)",
            "INSERT INTO PlanProd (Empresa_ppl, Obra_ppl, Prod_ppl, Contrato_ppl, Item_ppl, QtdeVen_ppl, Controle_ppl) SELECT 32720, 'AP1', 32720, 1, '1', 10, 0 WHERE NOT EXISTS (SELECT 1 FROM PlanProd WHERE Empresa_ppl = 32720)",
            "INSERT INTO Parcelas (Tipo_par, Descricao_par, AtInat_par) SELECT 'A72', 'Entrada', 0 WHERE NOT EXISTS (SELECT 1 FROM Parcelas WHERE Tipo_par = 'A72')",
            "INSERT INTO TipoVenc (Cod_tv, Descr_tv, AtInat_tv) SELECT 'M', 'Mensal', 0 WHERE NOT EXISTS (SELECT 1 FROM TipoVenc WHERE Cod_tv = 'M')",
            "INSERT INTO Indices (Cod_idx, Descr_idx, AtInat_idx) SELECT 'I3272', 'I3272', 0 WHERE NOT EXISTS (SELECT 1 FROM Indices WHERE Cod_idx = 'I3272')",
            "INSERT INTO PropostaVenda (NumProp_pven, Empresa_pven, Obra_pven, ValorTot_pven, Desconto_pven, Acrescimo_pven, Status_pven, Periodo_pven, NumFin_pven, CodDvg_pven, NumCsf_pven, CodPesVendedor_pven, NumPptCliente_pven, UsrCad_pven, DataCad_pven, DataBaseResiduo_pven, DataProposta_pven, DataIniContrato_pven, DataFimContrato_pven) " &
                $"VALUES ({numero}, 32720, 'AP1', 100000, 0, 0, 1, 10, 32720, 32720, 32720, 32720, 32720, 'TESTES', '2024-03-01', '2024-03-01', '2024-03-01', '2024-03-01', '2025-03-01')",
            $"INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Qtde_unid, Vendido_unid, Identificador_unid) VALUES (32720, 'AP1', 32720, {numero}, 1, 3, 'AP-{numero}')",
            $"INSERT INTO PropostaItens (NumProp_pit, Empresa_pit, Prod_pit, NumPer_pit, Contrato_pit, Item_pit, PrecoProd_pit, Qtde_pit) VALUES ({numero}, 32720, 32720, {numero}, 1, '1', 100000, 1)",
            $"INSERT INTO PropostaClientes (NumProp_pcli, NumPptCliente_pcli, PorcTitular_pcli, Tipo_pcli, EmiteBoleto_pcli) VALUES ({numero}, 32720, 100, 0, 1)",
            "INSERT INTO PropostaModeloParc (NumParam_pmp, NumProp_pmp, NumParc_pmp, Valor_pmp, PorcParc_pmp, PorcJuros_pmp, Amort_pmp, BeginEnd_pmp, DataParc_pmp, DataJuros_pmp, DataReaj_pmp, DtJurosComJuros_pmp, CodTv_pmp, TipoPar_pmp, IdxReaj_pmp, TipoValor_pmp, CarenciaAtraso_pmp, CarenciaAtrasoCorrecao_pmp, CobrarJurosProRata_pmp, CobrarJurosProRataPrimeiroMes_pmp, Competencia_pmp) " &
                $"VALUES (1, {numero}, 1, 100000, 100, 0, 1, 1, '2099-01-01', '2099-01-01', '2099-01-01', 0, 'M', 'A72', 'I3272', 0, 0, 0, 0, 0, 0)",
            "INSERT INTO PropostaLogParc (NumProp_plp, NumParam_plp, TipoPar_plp, NumParc_plp, Valor_plp, PorcJuros_plp, CodTv_plp, IdxReaj_plp, DataParc_plp, DataJuros_plp, DataReaj_plp, CobrarJurosProRata_plp, CobrarJurosProRataPrimeiroMes_plp) " &
                $"VALUES ({numero}, 1, 'A72', 1, 100000, 0, 'M', 'I3272', '2099-01-01', '2099-01-01', '2099-01-01', 0, 0)",
            "INSERT INTO PropostaParcela (NumProp_ppar, NumParc_ppar, Tipo_pPar, NumParcGer_ppar, Data_ppar, Valor_ppar, CodTv_ppar, CodIdx_ppar, JurosParc_ppar, AmortParc_ppar, BeginEndParc_ppar, DataParc_ppar, DataJurParc_ppar, DataIdxParc_ppar, GrupoIdx_ppar, GrupoParc_ppar, DtJurosComJuros_ppar, CobrarJurosProRata_ppar, CobrarJurosProRataPrimeiroMes_ppar) " &
                $"VALUES ({numero}, 3, 'A72', 3, '2099-01-01', 100000, 'M', 'I3272', 0, 1, 1, '2099-01-01', '2099-01-01', '2099-01-01', 0, 1, 0, 0, 0)"}
            api.Executar(comando)
        Next
    End Sub

    ''' <summary>The body of one approval of proposal numero by login, with the flags and dates given.</summary>
    Private Shared Function Aprovacao(numero As Integer, Optional login As String = ApiFixture.Usuario, Optional validarParcelaRecebida As Boolean = False,
                                      Optional alterarDatas As Boolean = False, Optional planoIndexador As Integer = 0) As Object
        Return New With {.UsuarioLogin = login, .Empresa = 32720, .Obra = "AP1", .NumeroProposta = numero, .ValidarParcelaRecebida = validarParcelaRecebida,
            .AlterarDatasProposta = alterarDatas, .DtProposta = "2024-03-01", .DtCadastro = "2024-03-01", .NumComissao = 0, .PlanoIndexador = planoIndexador}
    End Function

    Private Function Aprovar(corpo As Object) As JObject
        Return JObject.Parse(api.Postar("Proposta/AprovarSolicitacaoPropostaVenda", JsonConvert.SerializeObject(corpo)))
    End Function

    ''' <summary>Status, approval status (0: none) and approver of proposal numero.</summary>
    Private Function Situacao(numero As Integer) As String
        Return CStr(api.Executar($"SELECT CAST(Status_pven AS varchar) + ' ' + CAST(COALESCE(StatusAprov_pven, 0) AS varchar) + ' ' + COALESCE(UsrAprov_pven, '-') FROM PropostaVenda WHERE NumProp_pven = {numero}"))
    End Function

    ''' <summary>An active proposal approved by a login with the rights to approve and to save proposals is confirmed (2), approved by that user (3).</summary>
    <Fact>
    Public Sub PropostaAtivaAprovadaEConfirmada()
        PropostaAtiva(32720)

        Dim resposta = Aprovar(Aprovacao(32720))
        Assert.True(resposta.Value(Of Boolean)("Sucesso"), resposta.ToString())
        Assert.Equal("2 3 TESTES", Situacao(32720))
    End Sub

    ''' <summary>
    ''' A login without the right to approve proposals (Autorização/Aprovação on CRPROPOSTAVENDA) is refused, and so is one that
    ''' may approve but not save them (Alteração); the proposal stays active and unapproved.
    ''' </summary>
    <Fact>
    Public Sub AprovacaoRecusadaSemDireitoDeAprovarOuDeSalvar()
        PropostaAtiva(32721)
        For Each usuario In {"APV32720 18", "APV32721 66"}
            Dim partes = usuario.Split(" "c)
            api.Executar($"INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('{partes(0)}', 'Aprovador')")
            api.Executar($"INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('{partes(0)}', 'CRPROPOSTAVENDA', {partes(1)})")
        Next

        Dim semAprovar = Aprovar(Aprovacao(32721, "APV32720"))
        Assert.False(semAprovar.Value(Of Boolean)("Sucesso"))
        Assert.Contains("Você não tem permissão para: Autorização/Aprovação", semAprovar.Value(Of String)("Mensagem"))
        Dim semSalvar = Aprovar(Aprovacao(32721, "APV32721"))
        Assert.False(semSalvar.Value(Of Boolean)("Sucesso"))
        Assert.Contains("Você não tem permissão para: Alteração", semSalvar.Value(Of String)("Mensagem"))
        Assert.Equal("1 0 -", Situacao(32721))
    End Sub

    ''' <summary>
    ''' Asked first to check the installments of a proposal dated in the past with none received, the approval counts those
    ''' due before today (one of two) and asks whether to update them, saving nothing.
    ''' </summary>
    <Fact>
    Public Sub ParcelaVencidaDaPropostaEContadaSemGravar()
        PropostaAtiva(32722)
        api.Executar("INSERT INTO PropostaParcela (NumProp_ppar, NumParc_ppar, Tipo_pPar, NumParcGer_ppar, Data_ppar, Valor_ppar, CodTv_ppar, CodIdx_ppar) VALUES (32722, 1, 'A72', 1, '2024-04-01', 50000, 'M', 'I3272')")

        Dim resposta = Aprovar(Aprovacao(32722, validarParcelaRecebida:=True))
        Assert.True(resposta.Value(Of Boolean)("Sucesso"), resposta.ToString())
        Assert.Contains("Foi identificado que 1 data da proposta esta desatualizada!", resposta.Value(Of String)("Mensagem"))
        Assert.Equal("1 0 -", Situacao(32722))
    End Sub

    ''' <summary>
    ''' An approval that updates the proposal's dates moves them to today's sale, the date of its index plan's group sent too
    ''' (from 2024-03-01, before the sale).
    ''' </summary>
    <Fact>
    Public Sub AprovacaoComDatasAtualizadasMoveAsDatasEOPlanoDeIndices()
        PropostaAtiva(32723)
        api.Executar("INSERT INTO PropostaPlanoIndexador (NumProp_ppi, Data_ppi, GrupoIdx_ppi, CodIdx_ppi) VALUES (32723, '2024-03-01', 1, 'I3272')")

        Dim resposta = Aprovar(Aprovacao(32723, alterarDatas:=True, planoIndexador:=1))
        Assert.True(resposta.Value(Of Boolean)("Sucesso"), resposta.ToString())
        Assert.Equal(Today, CDate(api.Executar("SELECT DataProposta_pven FROM PropostaVenda WHERE NumProp_pven = 32723")).Date)
        Assert.True(CDate(api.Executar("SELECT Data_ppi FROM PropostaPlanoIndexador WHERE NumProp_ppi = 32723")) > #2024-03-01#)
    End Sub

    ''' <summary>A list of approvals confirms the active proposal and answers for the cancelled one that it is not active.</summary>
    <Fact>
    Public Sub ListaDeAprovacoesConfirmaAsAtivas()
        PropostaAtiva(32724)
        PropostaAtiva(32725)
        api.Executar("UPDATE PropostaVenda SET Status_pven = 4 WHERE NumProp_pven = 32725")

        Dim resultados = JArray.Parse(api.Postar("Proposta/AprovarListaSolicitacoesPropVenda",
            JsonConvert.SerializeObject(New With {.solicitacoes = {Aprovacao(32724), Aprovacao(32725)}})))
        Assert.Equal("True True", $"{resultados(0)("sucesso")} {resultados(1)("sucesso")}")
        Assert.Contains("está com status diferente de ativa", CStr(resultados(1)("mensagem")))
        Assert.Equal("2 3 TESTES", Situacao(32724))
        Assert.Equal("4 0 -", Situacao(32725))
    End Sub

    ''' <summary>A list of approvals sent for a login without the right to approve proposals is refused for that proposal, which stays active and unapproved.</summary>
    <Fact>
    Public Sub ListaDeAprovacoesRecusadaSemDireitoDeAprovar()
        PropostaAtiva(32726)
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('APV32726', 'Aprovador')")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('APV32726', 'CRPROPOSTAVENDA', 18)")

        Dim resultados = JArray.Parse(api.Postar("Proposta/AprovarListaSolicitacoesPropVenda",
            JsonConvert.SerializeObject(New With {.solicitacoes = {Aprovacao(32726, "APV32726")}})))
        Assert.Equal("False", $"{resultados(0)("sucesso")}")
        Assert.Contains("Você não tem permissão para: Autorização/Aprovação", CStr(resultados(0)("mensagem")))
        Assert.Equal("1 0 -", Situacao(32726))
    End Sub
End Class
