Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ProspectTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A prospect's document is saved under the prospect number the request gives.</summary>
    <Fact>
    Public Sub DocumentoDoProspectEGravadoComONumeroDoPedido()
        api.Postar("Prospect/GravarDocumentoProspect", "{""prospectdoc_info"": {""numProspect"": 41, ""tipoProspect"": 1, ""registro"": ""MG-123"", " &
                   """usuarioAlterou"": ""ana""}, ""atualizardocumento_pessoas"": false, ""usuario_logado"": ""ana""}")
        Assert.Equal("MG-123", api.Executar("SELECT Registro_ppd FROM ProspectDoc WHERE NumPpt_ppd = 41 AND Tipo_ppd = 1"))
    End Sub

    ''' <summary>A batch of one natural person imported from XML: the prospect is saved with its phone and its individual data.</summary>
    <Fact>
    Public Sub ProspectImportadoEGravadoComTelefone()
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (3001, 'Site', 0)")
        Dim xml = "<LoteProspect xmlns=""http://www.erp.example""><ProspectImp><Prospect><Num_ppt>1</Num_ppt><Nome_ppt>Lia Prado</Nome_ppt>" &
            "<Tipo_ppt>0</Tipo_ppt><CPF_ppt>30204050685</CPF_ppt><NumCcm_ppt>3001</NumCcm_ppt></Prospect><PessoasFisica><Sexo_ppf>1</Sexo_ppf>" &
            "<TipoEndEmp_ppf>0</TipoEndEmp_ppf></PessoasFisica><Telefones><ProspectTelImpInfo><Fone_ptl>32223333</Fone_ptl><DDD_ptl>62</DDD_ptl>" &
            "<Tipo_ptl>0</Tipo_ptl><Principal_ptl>1</Principal_ptl></ProspectTelImpInfo></Telefones></ProspectImp></LoteProspect>"

        Assert.Contains("<Sucesso>true</Sucesso>", api.Postar("Prospect/ImportarProspect", JsonConvert.SerializeObject(New With {xml})))
        Dim numero = api.Executar("SELECT Num_ppt FROM Prospect WHERE CPF_ppt = '30204050685' AND Nome_ppt = 'Lia Prado'")
        Assert.Equal("32223333", api.Executar($"SELECT Fone_ptl FROM ProspectTel WHERE NumProsp_ptl = {numero}"))
        Assert.Equal(1, CInt(api.Executar($"SELECT Sexo_ppf FROM ProspectFis WHERE NumPpt_ppf = {numero}")))
        ' The LGPD audit logs the inclusion (1) in the prospects context (300) under the prospect's number, none under a person's.
        Assert.Equal("1 300 -", api.Executar($"SELECT CAST(Acao_PLog AS VARCHAR) + ' ' + CAST(CodClgpd_Plog AS VARCHAR) + ' ' + ISNULL(CAST(CodPes_PLog AS VARCHAR), '-') FROM PesLogAudit WHERE CodProspect_PLog = {numero}"))
    End Sub

    ''' <summary>
    ''' With e-mails set not to be repeated, a batch whose two prospects have e-mails of which one only begins with the
    ''' other (ana@exemplo.com and ana@exemplo.com.br) is not refused as giving one e-mail to both: both are imported.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoComEmailQueSoComecaComODeOutroProspectNaoERecusada()
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (20301, 'Site 20301', 0)")
        Dim prospect = Function(numero As Integer, email As String) $"<ProspectImp><Prospect><Num_ppt>{numero}</Num_ppt><Nome_ppt>Ana {20300 + numero}</Nome_ppt>" &
            $"<Tipo_ppt>0</Tipo_ppt><Email_ppt>{email}</Email_ppt><NumCcm_ppt>20301</NumCcm_ppt></Prospect><PessoasFisica><TipoEndEmp_ppf>0</TipoEndEmp_ppf>" &
            "</PessoasFisica><Telefones><ProspectTelImpInfo><Fone_ptl>32220301</Fone_ptl><DDD_ptl>62</DDD_ptl><Tipo_ptl>0</Tipo_ptl>" &
            "<Principal_ptl>1</Principal_ptl></ProspectTelImpInfo></Telefones></ProspectImp>"
        Dim xml = "<LoteProspect xmlns=""http://www.erp.example"">" & prospect(1, "ana20301@exemplo.com") & prospect(2, "ana20301@exemplo.com.br") & "</LoteProspect>"
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WPermiteEmailDuplicado', 'NAO')")
        Try
            Dim texto = api.Postar("Prospect/ImportarProspect", JsonConvert.SerializeObject(New With {xml}))
            Assert.Contains("<Sucesso>true</Sucesso>", texto)
            Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM Prospect WHERE Nome_ppt IN ('Ana 20301', 'Ana 20302')")))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPermiteEmailDuplicado'")
        End Try
    End Sub

    ''' <summary>
    ''' With CPF/CNPJ repeats refused, a batch prospect whose CPF a stored prospect holds is refused, also when the batch
    ''' numbers it (a number of the file only) as that stored prospect is numbered.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoComCpfDeProspectGravadoERecusadaQualquerQueSejaONumeroNoArquivo()
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (20311, 'Site 20311', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, CPF_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt) VALUES (20310, 'Rui 20310', 0, '20310203155', '2024-05-02', 'ANA', 20311)")
        Dim xml = "<LoteProspect xmlns=""http://www.erp.example""><ProspectImp><Prospect><Num_ppt>20310</Num_ppt><Nome_ppt>Rui 20311</Nome_ppt>" &
            "<Tipo_ppt>0</Tipo_ppt><CPF_ppt>20310203155</CPF_ppt><NumCcm_ppt>20311</NumCcm_ppt></Prospect><PessoasFisica><TipoEndEmp_ppf>0</TipoEndEmp_ppf>" &
            "</PessoasFisica><Telefones><ProspectTelImpInfo><Fone_ptl>32220311</Fone_ptl><DDD_ptl>62</DDD_ptl><Tipo_ptl>0</Tipo_ptl>" &
            "<Principal_ptl>1</Principal_ptl></ProspectTelImpInfo></Telefones></ProspectImp></LoteProspect>"
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WNaoDuplicarCpfCnpj', 'Sim')")
        Try
            Assert.Contains("O CPF/CNPJ: 20310203155 referente ao prospect [ 20310 - Rui 20311 ] já está cadastrado no sistema.",
                            api.Postar("Prospect/ImportarProspect", JsonConvert.SerializeObject(New With {xml})))
            Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Prospect WHERE CPF_ppt = '20310203155'")))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WNaoDuplicarCpfCnpj'")
        End Try
    End Sub

    ''' <summary>
    ''' A prospect's principal address comes back with its own-home flag, a tinyint its query reads through ISNULL; a
    ''' work address comes back with its company's code, an int column.
    ''' </summary>
    <Fact>
    Public Sub ProspectConsultadoTrazEnderecoPrincipal()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt) VALUES (3002, 'Rui Costa', 0, '2024-05-02', 'ANA', 3001)")
        api.Executar("INSERT INTO ProspectEndereco (NumPpt_pend, Tipo_pend, Endereco_pend, Cidade_pend, UF_pend, Proprio_pend, TipoEndEmp_pend) VALUES (3002, 0, 'Rua das Flores', 'Anapolis', 'GO', 1, 0)")

        Dim endereco = JObject.Parse(api.Postar("Prospect/ConsultarProspectPorChave", "{""codigoProspect"": 3002}"))("prospectEnderecoPrincipal")
        Assert.Equal("Rua das Flores 1", $"{endereco("logradouro")} {endereco("enderecoProprio")}")

        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt) VALUES (47000, 'Ivo Lima', 0, '2024-05-02', 'ANA', 3001)")
        api.Executar("INSERT INTO ProspectEndereco (NumPpt_pend, Tipo_pend, Endereco_pend, CodEmp_pend, NomeEmp_pend, TipoEndEmp_pend) VALUES (47000, 2, 'Avenida Goias', 12, 'Obras Lima', 1)")
        Dim comercial = JObject.Parse(api.Postar("Prospect/ConsultarProspectPorChave", "{""codigoProspect"": 47000}"))("prospectEnderecoComercial")
        Assert.Equal("Avenida Goias 12 Obras Lima", $"{comercial("logradouro")} {comercial("codigoEmpresa")} {comercial("nomeEmpresa")}")
    End Sub

    ''' <summary>
    ''' A prospect's document is changed under its prospect and type (and read back), then deleted by them; the prospect's
    ''' document of another type and another prospect's of the same type stay.
    ''' </summary>
    <Fact>
    Public Sub DocumentoDoProspectEAlteradoEExcluido()
        api.Executar("INSERT INTO ProspectDoc (NumPpt_ppd, Tipo_ppd, Registro_ppd) VALUES (10060, 1, 'GO-1'), (10060, 2, 'CNH-1'), (25681, 1, 'SP-1')")

        api.Postar("Prospect/AlterarDocumentoProspect", "{""prospectdoc_info"": {""numProspect"": 10060, ""tipoProspect"": 1, ""registro"": ""GO-2"", " &
                   """orgaoEmissor"": ""SSP"", ""usuarioAlterou"": ""ana""}, ""atualizadocumento_pessoas"": false, ""usuario_logado"": ""ana""}")
        Assert.Equal("GO-2 SSP", api.Executar("SELECT Registro_ppd + ' ' + OrgaoEmissor_ppd FROM ProspectDoc WHERE NumPpt_ppd = 10060 AND Tipo_ppd = 1"))
        Assert.Equal("CNH-1 SP-1", api.Executar("SELECT MIN(Registro_ppd) + ' ' + MAX(Registro_ppd) FROM ProspectDoc WHERE (NumPpt_ppd = 10060 AND Tipo_ppd = 2) OR (NumPpt_ppd = 25681 AND Tipo_ppd = 1)"))
        Assert.Equal("true", api.Postar("Prospect/ExisteDocumentoCadastrado", "{""cod_prospect"": 10060, ""tipo_doc"": 1}"))
        Assert.Equal({"CNH-1", "GO-2"}, CType(JArray.Parse(api.Postar("Prospect/ConsultarDocumentosProspect", "{""cod_prospect"": 10060}"))(0), JObject)("Documentos").Skip(1).Select(Function(d) CStr(d("Registro_ppd"))).OrderBy(Function(r) r))

        api.Postar("Prospect/ExcluirDocumentoProspectPorChave", "{""cod_prospect"": 10060, ""tipo_doc"": 1, ""atualizar_pessoas"": false, ""usuario_logado"": ""ana""}")
        Assert.Equal("CNH-1", api.Executar("SELECT Registro_ppd FROM ProspectDoc WHERE NumPpt_ppd = 10060"))
        Assert.Equal("false", api.Postar("Prospect/ExisteDocumentoCadastrado", "{""cod_prospect"": 10060, ""tipo_doc"": 1}"))
    End Sub

    ''' <summary>
    ''' A spouse (kinship 1) is saved as a dependent both ways (the link then exists), the prospect's row is changed, and
    ''' deleting it deletes both.
    ''' </summary>
    <Fact>
    Public Sub ConjugeEGravadoNosDoisSentidosAlteradoEExcluido()
        Dim dependente = Function(rota As String, cartorio As String) api.Postar("Prospect/" & rota, "{""prospectdependente_info"": {""numProspect"": 10061, " &
            """numDependente"": 10062, ""cartorio"": """ & cartorio & """, ""usuarioCadastrou"": ""ana"", ""codGrauParentesco"": 1, ""dataCadastro"": ""2024-05-01""}, " &
            """atualizadependente_pessoas"": false, ""usuario_logado"": ""ana""}")

        dependente("GravarDependenteProspect", "1º Ofício")
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM ProspectDependente WHERE (NumPpt_Pdep = 10061 AND NumPptDep_Pdep = 10062) OR (NumPpt_Pdep = 10062 AND NumPptDep_Pdep = 10061)")))
        Assert.Equal("true", api.Postar("Prospect/ExisteVinculoDependente", "{""cod_prospect"": 10062, ""cod_dependente"": 10061}"))

        dependente("AlterarDependenteProspect", "2º Ofício")
        Assert.Equal("2º Ofício", api.Executar("SELECT Cartorio_Pdep FROM ProspectDependente WHERE NumPpt_Pdep = 10061 AND NumPptDep_Pdep = 10062"))

        api.Postar("Prospect/ExcluirDependenteProspect", "{""cod_prospect"": 10061, ""cod_dependente"": 10062, ""grau_parentesco"": 1, ""atualizar_pessoas"": false, ""usuario_logado"": ""ana""}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ProspectDependente WHERE NumPpt_Pdep IN (10061, 10062)")))
        Assert.Equal("false", api.Postar("Prospect/ExisteVinculoDependente", "{""cod_prospect"": 10061, ""cod_dependente"": 10062}"))
    End Sub

    ''' <summary>
    ''' A follow-up of a prospect's relationship is saved under the next number and given a comment (its user in capitals,
    ''' read back); one in a closed group is not deleted (GrupoFechado), one in an open group is (AcompanhamentoExcluido).
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoEGravadoComentadoEExcluidoSoEmGrupoAberto()
        api.Executar("INSERT INTO ProspectGrupoRelacionamento (NumProsp_pgr, NumGrlc_pgr, Num_pgr, DataCad_pgr, DataFim_pgr) VALUES (10070, 10070, 1, '2024-01-01', NULL), (10070, 10070, 2, '2024-01-01', '2024-02-01')")
        api.Executar("INSERT INTO ProspectAcomp (NumProsp_ppa, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_ppa, Obs_ppa, DataCad_ppa, DataAcomp_ppa) VALUES (10070, 10070, 1, 1, 1, 'Ligou', '2024-03-01', '2024-03-01'), (10070, 10070, 2, 1, 1, 'Visitou', '2024-01-10', '2024-01-10')")

        api.Postar("Prospect/GravarAcompanhamentoDoProspect", "{""num_acomp"":0,""num_pgr"":1,""num_grlc"":10070,""num_rlc"":1,""num_prosp"":10070,""usr_cad"":""ana""," &
                   """data_cadastro"":""2024-03-05"",""data_acomp"":""2024-03-06"",""obs_acomp"":""Retornar a ligação""}")
        Assert.Equal("Retornar a ligação", api.Executar("SELECT Obs_ppa FROM ProspectAcomp WHERE NumProsp_ppa = 10070 AND NumGrlc_ppa = 10070 AND NumPgr_ppa = 1 AND NumRlc_ppa = 1 AND Num_ppa = 2"))

        api.Postar("Prospect/GravarComentarioAcompanhamento", "{""num_prosp"":10070,""num_grlc"":10070,""num_pgr"":1,""num_rlc"":1,""num_acomp"":2,""comentario"":""Cliente pediu proposta"",""usuario"":""ana""}")
        Assert.Equal("ANA", api.Executar("SELECT UsrCad_pca FROM ProspectComentAcomp WHERE NumProsp_ppa = 10070 AND NumPpa_pca = 2 AND Num_pca = 1 AND Comentario_pca = 'Cliente pediu proposta'"))
        Dim chave = "{""num_prosp"":10070,""num_grlc"":10070,""num_pgr"":1,""num_rlc"":1,""num_acomp"":2}"
        Assert.Equal("true", api.Postar("Prospect/VerificaComentariosNoAcompanhamento", chave))
        Assert.Equal({"Cliente pediu proposta"}, CType(JArray.Parse(api.Postar("Prospect/ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData", chave))(0), JObject)("ProspectComentAcomp").Skip(1).Select(Function(c) CStr(c("Comentario_pca"))))

        Dim excluir = Function(grupo As Integer) api.Postar("Prospect/GerenciarExclusaoAcompanhamento", "{""num_prosp"":10070,""num_grlc"":10070,""num_pgr"":" & grupo & ",""num_rlc"":1,""num_acomp"":1,""usr_cod"":""ana""}")
        Assert.Equal("0", excluir(2))
        Assert.Equal("2", excluir(1))
        Assert.Equal(2, CInt(api.Executar("SELECT SUM(NumPgr_ppa) FROM ProspectAcomp WHERE NumProsp_ppa = 10070 AND Num_ppa = 1")))
    End Sub

    ''' <summary>A follow-up's next comment is numbered after its own last comment, whatever other follow-ups hold.</summary>
    <Fact>
    Public Sub ComentarioDoAcompanhamentoENumeradoPeloUltimoDoAcompanhamento()
        api.Executar("INSERT INTO ProspectComentAcomp (NumProsp_ppa, NumGrlc_pca, NumPgr_pca, NumRlc_pca, NumPpa_pca, Num_pca, Comentario_pca) VALUES (70500, 70500, 1, 1, 1, 1, 'Primeiro'), (70501, 70501, 1, 1, 1, 9, 'Outro')")
        api.Postar("Prospect/GravarComentarioAcompanhamento", "{""num_prosp"":70500,""num_grlc"":70500,""num_pgr"":1,""num_rlc"":1,""num_acomp"":1,""comentario"":""Segundo"",""usuario"":""ana""}")
        Assert.Equal("2", api.Executar("SELECT Num_pca FROM ProspectComentAcomp WHERE NumProsp_ppa = 70500 AND Comentario_pca = 'Segundo'"))
    End Sub

    ''' <summary>
    ''' A responsible set on a prospect is stored on it with an open history row under the user in capitals, numbered
    ''' within the prospect (its first is 1, whatever other prospects hold) (both read back); the history row is then
    ''' closed with a note.
    ''' </summary>
    <Fact>
    Public Sub ResponsavelDefinidoGeraHistoricoQueEAlterado()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (10082, 'Noé Vilar', 0, '2024-05-02', 'ANA')")
        api.Executar("INSERT INTO ProspectHistoricoRespons (NumProsp_phr, Num_phr, CodPesRespons_phr, DataCad_phr, UsrCad_phr) VALUES (55801, 9, 55802, '2024-05-02', 'ANA')")

        api.Postar("Prospect/DefinirResponsavel", "{""cod_responsavel"":10083,""num_prosp"":10082,""usr_cad"":""ana""}")
        Assert.Equal(10083, CInt(api.Executar("SELECT CodPesRespons_ppt FROM Prospect WHERE Num_ppt = 10082")))
        Dim numero = CInt(api.Executar("SELECT Num_phr FROM ProspectHistoricoRespons WHERE NumProsp_phr = 10082 AND CodPesRespons_phr = 10083 AND UsrCad_phr = 'ANA' AND DataFim_phr IS NULL"))
        Assert.Equal(1, numero)
        Assert.Equal("10083", api.Postar("Prospect/RetornarResponsavelProspect", "{""cod_prospect"":10082}"))
        Assert.Equal({numero}, CType(JArray.Parse(api.Postar("Prospect/ConsultarHistoricoResponsPorProspect", "{""num_prosp"":10082,""codpes_respons"":10083}"))(0), JObject)("ProspectHistoricoRespons").Skip(1).Select(Function(h) CInt(h("Num_phr"))))

        api.Postar("Prospect/AlterarProspectHistoricoRespons", "{""prospect_histinfo"":{""numprosp_phr"":10082,""num_phr"":" & numero & ",""codpesrespons_phr"":10083," &
                   """datacad_phr"":""2024-05-02"",""datafim_phr"":""2024-06-02"",""obs_phr"":""Trocou de loja"",""usrcad_phr"":""ANA""}}")
        Assert.Equal("Trocou de loja", api.Executar($"SELECT Obs_phr FROM ProspectHistoricoRespons WHERE NumProsp_phr = 10082 AND Num_phr = {numero} AND DataFim_phr = '2024-06-02'"))
    End Sub

    ''' <summary>A prospect is deleted with its phones and documents; one in a relationship group is not (ErrorGrupoRelacionamento).</summary>
    <Fact>
    Public Sub ProspectEExcluidoComSeusDadosSalvoSeTemGrupoDeRelacionamento()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (10080, 'Ada Lins', 0, '2024-05-02', 'ANA'), (10081, 'Ari Lins', 0, '2024-05-02', 'ANA')")
        api.Executar("INSERT INTO ProspectTel (NumProsp_ptl, Fone_ptl, DDD_ptl, Tipo_ptl, Principal_ptl) VALUES (10080, '32210080', '62', 0, 1)")
        api.Executar("INSERT INTO ProspectDoc (NumPpt_ppd, Tipo_ppd, Registro_ppd) VALUES (10080, 1, 'GO-80')")
        api.Executar("INSERT INTO GrupoRelacionamento (Num_grlc, Descr_grlc, AtInat_grlc) VALUES (10081, 'Lançamento', 0)")
        api.Executar("INSERT INTO ProspectGrupoRelacionamento (NumProsp_pgr, NumGrlc_pgr, Num_pgr, DataCad_pgr) VALUES (10081, 10081, 1, '2024-01-01')")

        Assert.Equal("0", api.Postar("Prospect/ExcluirProspect", "{""num_ppt"":10080}"))
        Assert.Equal(0, CInt(api.Executar("SELECT (SELECT COUNT(*) FROM Prospect WHERE Num_ppt = 10080) + (SELECT COUNT(*) FROM ProspectTel WHERE NumProsp_ptl = 10080) + (SELECT COUNT(*) FROM ProspectDoc WHERE NumPpt_ppd = 10080)")))

        Assert.Equal("1", api.Postar("Prospect/ExcluirProspect", "{""num_ppt"":10081}"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Prospect WHERE Num_ppt = 10081")))
    End Sub

    ''' <summary>A deleted prospect's pendency goes with it, and so does the pendency's notice to its responsible (PendenTemp), found by the key "(#login# #launch time#-number)" the notice is written with.</summary>
    <Fact>
    Public Sub ProspectExcluidoLevaAPendenciaESeuAviso()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (13210, 'Ema Lins', 0, '2024-05-02', 'ANA')")
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
                     "VALUES ('U13210', '2024-05-02 10:20:30', 13210, 'Ligar 13210', 'ANA', '2024-05-10', 0, 0, 'PROSPECT 13210', 0)")
        api.Executar("INSERT INTO PendenTemp (Cont_Pent, QuemR_pent, Desc_pent, Status_pent) VALUES (13210, 'U13210', '(#U13210# #05/02/2024 10:20:30#-13210)Remetente : ANA', 1)")

        Assert.Equal("0", api.Postar("Prospect/ExcluirProspect", "{""num_ppt"":13210}"))
        Assert.Equal("0 0", CStr(api.Executar("SELECT CAST((SELECT COUNT(*) FROM Pendencia WHERE NumDoc_pen = 'PROSPECT 13210') AS VARCHAR) + ' ' + CAST((SELECT COUNT(*) FROM PendenTemp WHERE QuemR_pent = 'U13210') AS VARCHAR)")))
    End Sub

    ''' <summary>
    ''' A prospect read by code with its phones, the person it became (-1 for one that became none), and whether another
    ''' prospect already has an e-mail (the prospect itself not counting).
    ''' </summary>
    <Fact>
    Public Sub ProspectConsultadoComTelefonesPessoaEEmailRepetido()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt, Email_ppt) VALUES " &
                     "(10084, 'Ivo Brito', 0, '2024-05-02', 'ANA', 10085, 'ivo10084@exemplo.com.br'), (10086, 'Lia Brito', 0, '2024-05-02', 'ANA', NULL, 'lia10086@exemplo.com.br')")
        api.Executar("INSERT INTO ProspectTel (NumProsp_ptl, Fone_ptl, DDD_ptl, Tipo_ptl, Principal_ptl) VALUES (10084, '32210084', '62', 0, 1)")
        Dim tabela = Function(rota As String, corpo As String) CType(JArray.Parse(api.Postar("Prospect/" & rota, corpo))(0), JObject).Properties().First().Value.Skip(1)

        Assert.Equal({"Ivo Brito"}, tabela("ConsultarProspectPorCodigo", "{""cod_prospect"":10084}").Select(Function(p) CStr(p("Nome_ppt"))))
        Assert.Equal({"32210084"}, tabela("ConsultarTelefonePorProspect", "{""num_prosp"":10084}").Select(Function(t) CStr(t("Fone_ptl"))))
        Assert.Equal("10085", api.Postar("Prospect/RetornaCodPessoaPorCodProspect", "{""cod_prospect"":10084}"))
        Assert.Equal("-1", api.Postar("Prospect/RetornaCodPessoaPorCodProspect", "{""cod_prospect"":10086}"))

        Assert.Equal("true", api.Postar("Prospect/ExisteProspectComEsteEmail", "{""num_ppt"":10086,""email_ppt"":""ivo10084@exemplo.com.br""}"))
        Assert.Equal("false", api.Postar("Prospect/ExisteProspectComEsteEmail", "{""num_ppt"":10084,""email_ppt"":""ivo10084@exemplo.com.br""}"))
    End Sub

    ''' <summary>
    ''' A prospect's dependents with their name, degree and responsible's name (null for one without a responsible), and
    ''' whether it has a spouse (degree 1) among them: a prospect whose only link is a child has none.
    ''' </summary>
    <Fact>
    Public Sub DependentesDoProspectEConjuge()
        api.Executar("INSERT INTO GrauParentesco (Num_Gpar, Descricao_Gpar) SELECT 1, 'Conjuge' WHERE NOT EXISTS (SELECT 1 FROM GrauParentesco WHERE Num_Gpar = 1)")
        api.Executar("INSERT INTO GrauParentesco (Num_Gpar, Descricao_Gpar) SELECT 3, 'Filho' WHERE NOT EXISTS (SELECT 1 FROM GrauParentesco WHERE Num_Gpar = 3)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (15010, 'Rita 15010')")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPesRespons_ppt) VALUES (15000, 'Ana 15000', 0, '2024-05-02', 'ANA', NULL), " &
            "(15001, 'Beto 15001', 0, '2024-05-02', 'ANA', 15010), (15002, 'Caio 15002', 0, '2024-05-02', 'ANA', NULL), (15003, 'Dora 15003', 0, '2024-05-02', 'ANA', NULL)")
        api.Executar("INSERT INTO ProspectDependente (NumPpt_Pdep, NumPptDep_Pdep, NumGPar_Pdep) VALUES (15000, 15001, 1), (15000, 15002, 3), (15003, 15002, 3)")

        Dim dependentes = JArray.Parse(api.Postar("Prospect/ConsultarDependentesProspect", "{""cod_prospect"":15000}"))(0)("Dependentes").Skip(1)
        Assert.Equal({"15001 Beto 15001 1 Rita 15010", "15002 Caio 15002 3 null"},
            dependentes.Select(Function(d) $"{d("NumPptDep_Pdep")} {d("Nome_ppt")} {CStr(d("DescrGrau")).Split(" "c)(0)} {d("Nome_pes")}").OrderBy(Function(d) d))

        Dim temConjuge = Function(prospect As Integer) CBool(api.Postar("Prospect/ProspectPossuiConjuge", "{""cod_prospect"":" & prospect & "}"))
        Assert.True(temConjuge(15000))
        Assert.False(temConjuge(15003))
    End Sub

    ''' <summary>
    ''' A prospect's responsible is changed: the former one's open history row is closed today with its note, the new one
    ''' gets an open row; an inactive person is refused as the new responsible and nothing changes.
    ''' </summary>
    <Fact>
    Public Sub ResponsavelDoProspectTrocadoFechaOHistoricoAnterior()
        api.Permitir("CRPROSPECT")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, AtInat_pes) VALUES (15031, 'Ivo 15031', 0), (15032, 'Lia 15032', 0), (15033, 'Mel 15033', 1)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPesRespons_ppt) VALUES (15030, 'Ana 15030', 0, '2024-05-02', 'ANA', 15031)")
        api.Executar("INSERT INTO ProspectHistoricoRespons (NumProsp_phr, Num_phr, CodPesRespons_phr, DataCad_phr, UsrCad_phr) VALUES (15030, 1, 15031, '2024-05-02', 'ANA')")
        Dim trocar = Function(novo As Integer) api.Cliente.PostAsync("api/v1/Prospect/AlterarResponsavelProspect",
            New StringContent("{""numProspect"":15030,""novoResponsavel"":" & novo & ",""codEmpresa"":0}", Text.Encoding.UTF8, "application/json")).Result

        Dim recusada = trocar(15033)
        Assert.Equal(Net.HttpStatusCode.BadRequest, recusada.StatusCode)
        Assert.Contains("[15033]", recusada.Content.ReadAsStringAsync().Result)
        Assert.Equal(15031, CInt(api.Executar("SELECT CodPesRespons_ppt FROM Prospect WHERE Num_ppt = 15030")))

        Dim aceita = trocar(15032)
        Assert.Equal("15030", aceita.Content.ReadAsStringAsync().Result)
        Assert.Equal(15032, CInt(api.Executar("SELECT CodPesRespons_ppt FROM Prospect WHERE Num_ppt = 15030")))
        Assert.Equal("Alterado na tela de manutenção de prospect", api.Executar($"SELECT Obs_phr FROM ProspectHistoricoRespons WHERE NumProsp_phr = 15030 AND Num_phr = 1 AND DataFim_phr = '{Date.Today:yyyy-MM-dd}'"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ProspectHistoricoRespons WHERE NumProsp_phr = 15030 AND CodPesRespons_phr = 15032 AND DataFim_phr IS NULL")))
    End Sub

    ''' <summary>
    ''' A seller's commission hierarchy in a work: the hierarchy whose structure holds the seller's post with a commission
    ''' distributed in that work; 0 in another work, or for a post outside the structure.
    ''' </summary>
    <Fact>
    Public Sub HierarquiaDeComissaoDoVendedorNaObra()
        api.Executar("INSERT INTO HierarquiaIntegrante (CodHrq_hqi, CodCargo_hqi, CodPes_hqi) VALUES (15090, 'C1509', 15090), (15090, 'C1510', 15091)")
        api.Executar("INSERT INTO HierarquiaEstrutura (CodHrq_hqe, CodCargo_hqe, NumNivel_hqe) VALUES (15090, 'C1509', 1)")
        api.Executar("INSERT INTO ComissaoDistribuicao (CodHrq_cob, CodCargo_cob, NumCom_cob) VALUES (15090, 'C1509', 15090), (15090, 'C1510', 15090)")
        api.Executar("INSERT INTO ComissaoObra (Empresa_cob, Obra_cob, NumCom_cob) VALUES (15000, 'W1509', 15090)")

        Dim hierarquia = Function(obra As String, pessoa As Integer) CInt(api.Postar("Prospect/VerificaVendedorEstruturaComissao",
            "{""empresa"":15000,""obra"":""" & obra & """,""cod_pes"":" & pessoa & "}"))
        Assert.Equal(15090, hierarquia("W1509", 15090))
        Assert.Equal(0, hierarquia("W1510", 15090))
        Assert.Equal(0, hierarquia("W1509", 15091))
    End Sub

    ''' <summary>The hierarchies a person is in, each shown with its code and description.</summary>
    <Fact>
    Public Sub HierarquiasDaPessoa()
        api.Executar("INSERT INTO Hierarquia (Cod_hrq, Descr_hrq) VALUES (15140, 'Vendas 15140'), (15141, 'Outra 15141')")
        api.Executar("INSERT INTO HierarquiaIntegrante (CodHrq_hqi, CodCargo_hqi, CodPes_hqi) VALUES (15140, 'C1514', 15140), (15141, 'C1514', 15141)")

        Dim hierarquias = CType(JArray.Parse(api.Postar("Prospect/ConsultarHierarquiaPorCodigoPes", "{""cod_pes"":15140}"))(0), JObject)("Hierarquia").Skip(1)
        Assert.Equal({"15140-Vendas 15140"}, hierarquias.Select(Function(h) CStr(h("CodDesc_hrq"))))
    End Sub

    ''' <summary>The person code of a user who stands in a commission hierarchy; empty for a user whose person stands in none.</summary>
    <Fact>
    Public Sub CodigoDoResponsavelPeloLoginDoUsuario()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (15150, 'Ana 15150'), (15151, 'Beto 15151')")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, CodPes_usr) VALUES ('U15150', 'Ana 15150', 15150), ('U15151', 'Beto 15151', 15151)")
        api.Executar("INSERT INTO HierarquiaIntegrante (CodHrq_hqi, CodCargo_hqi, CodPes_hqi) VALUES (15150, 'C1515', 15150)")

        Dim responsavel = Function(login As String) api.Postar("Prospect/RetornarCodResponsavel", "{""login"":""" & login & """}")
        Assert.Equal("15150", JToken.Parse(responsavel("U15150")).ToString())
        Assert.Equal("""""", responsavel("U15151"))
    End Sub

    ''' <summary>
    ''' A prospect who is a client of a sale proposal is not deleted (ErrorPropostaVenda); one a broker's queue entry of
    ''' an earlier day was serving is deleted, the entry kept but serving nobody.
    ''' </summary>
    <Fact>
    Public Sub ProspectDePropostaNaoEExcluidoEFilaAntigaFicaSemEle()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (31740, 'Ada 31740', 0, '2024-05-02', 'ANA'), (31741, 'Ari 31741', 0, '2024-05-02', 'ANA')")
        api.Executar("INSERT INTO PropostaClientes (NumProp_pcli, NumPptCliente_pcli, Tipo_Pcli) VALUES (31740, 31740, 0)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (31742, 'Corretor 31742')")
        api.Executar("INSERT INTO LocalAtendimentoFila (Num_std, DataCad_std, Descr_std, AtInat_std) VALUES (31740, '2024-05-02', 'Stand 31740', 0)")
        api.Executar("INSERT INTO LocalAtendimentoFilaCorretor (NumStd_sfc, DataCadStd_sfc, CodPes_sfc, Ordem_sfc, Status_sfc, NumPptAtend_sfc, HoraIni_sfc) VALUES (31740, '2024-05-02', 31742, 1, 1, 31741, '2024-05-02 09:00')")

        Assert.Equal("2", api.Postar("Prospect/ExcluirProspect", "{""num_ppt"":31740}"))
        Assert.Equal("0", api.Postar("Prospect/ExcluirProspect", "{""num_ppt"":31741}"))
        Assert.Equal("31740", CStr(api.Executar("SELECT CAST(Num_ppt AS VARCHAR) FROM Prospect WHERE Num_ppt IN (31740, 31741)")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM LocalAtendimentoFilaCorretor WHERE CodPes_sfc = 31742 AND NumPptAtend_sfc IS NULL AND HoraIni_sfc IS NULL")))
    End Sub

    ''' <summary>
    ''' A prospect's document saved with the person's documents to be kept in step is copied to the documents of the person
    ''' the prospect became; a prospect that became no person copies it nowhere.
    ''' </summary>
    <Fact>
    Public Sub DocumentoDoProspectCopiadoParaAPessoaVinculada()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (31870, 'Ada Prado', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (31870, 'Ada Prado', 0, '2024-05-02', 'ANA', 31870), (31871, 'Ari Prado', 0, '2024-05-02', 'ANA', NULL)")
        For Each prospect In {31870, 31871}
            api.Postar("Prospect/GravarDocumentoProspect", "{""prospectdoc_info"":{""numProspect"":" & prospect & ",""tipoProspect"":1,""registro"":""GO-" & prospect & """,""orgaoEmissor"":""SSP""," &
                """usuarioAlterou"":""ana""},""atualizardocumento_pessoas"":true,""usuario_logado"":""ana""}")
        Next

        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM ProspectDoc WHERE NumPpt_ppd IN (31870, 31871)")))
        Assert.Equal("31870 GO-31870 SSP", CStr(api.Executar("SELECT CAST(CodPes_Doc AS VARCHAR) + ' ' + Registro_Doc + ' ' + OrgaoEmissor_Doc FROM PessoasDoc WHERE Tipo_Doc = 1 AND Registro_Doc LIKE 'GO-3187_'")))
    End Sub

    ''' <summary>
    ''' A prospect's document altered with the person's documents kept in step changes the person's stored document of that
    ''' type in place, in one row; the person's document of another type stays.
    ''' </summary>
    <Fact>
    Public Sub DocumentoAlteradoAlteraODaPessoaVinculadaNoLugar()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (25690, 'Ivo Prado', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (25690, 'Ivo Prado', 0, '2024-05-02', 'ANA', 25690)")
        api.Executar("INSERT INTO ProspectDoc (NumPpt_ppd, Tipo_ppd, Registro_ppd, OrgaoEmissor_ppd) VALUES (25690, 1, 'GO-1', 'SSP')")
        api.Executar("INSERT INTO PessoasDoc (CodPes_Doc, Tipo_Doc, Registro_Doc, OrgaoEmissor_Doc) VALUES (25690, 1, 'GO-1', 'SSP'), (25690, 4, 'CNH-1', 'DETRAN')")

        api.Postar("Prospect/AlterarDocumentoProspect", "{""prospectdoc_info"": {""numProspect"": 25690, ""tipoProspect"": 1, ""registro"": ""GO-2"", " &
                   """orgaoEmissor"": ""PC"", ""usuarioAlterou"": ""ana""}, ""atualizadocumento_pessoas"": true, ""usuario_logado"": ""ana""}")

        Assert.Equal("GO-2 PC 1", CStr(api.Executar("SELECT MIN(Registro_Doc) + ' ' + MIN(OrgaoEmissor_Doc) + ' ' + CAST(COUNT(*) AS VARCHAR) FROM PessoasDoc WHERE CodPes_Doc = 25690 AND Tipo_Doc = 1")))
        Assert.Equal("CNH-1 DETRAN", CStr(api.Executar("SELECT Registro_Doc + ' ' + OrgaoEmissor_Doc FROM PessoasDoc WHERE CodPes_Doc = 25690 AND Tipo_Doc = 4")))
    End Sub

    ''' <summary>
    ''' A prospect's dependent altered with the persons' dependents kept in step changes the persons' stored link in place: made
    ''' a spouse (kinship 1) it is written both ways, and made a child again the other way is taken out.
    ''' </summary>
    <Fact>
    Public Sub DependenteAlteradoAlteraODaPessoaVinculadaNoLugar()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (25700, 'Lia Prado', 0), (25701, 'Leo Prado', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (25700, 'Lia Prado', 0, '2024-05-02', 'ANA', 25700), (25701, 'Leo Prado', 0, '2024-05-02', 'ANA', 25701)")
        api.Executar("INSERT INTO ProspectDependente (NumPpt_Pdep, NumPptDep_Pdep, NumGPar_Pdep, Cartorio_Pdep, UsrCad_Pdep, DataCad_Pdep) VALUES (25700, 25701, 2, 'A', 'ana', '2024-05-01')")
        api.Executar("INSERT INTO Dependente (CodFunc_Dep, CodDepCad_Dep, NumGPar_Dep, CartorioNasc_Dep, UsrAlt_Dep, DataAlt_Dep) VALUES (25700, 25701, 2, 'A', 'ana', '2024-05-01')")
        Dim alterar = Sub(grau As Integer) api.Postar("Prospect/AlterarDependenteProspect", "{""prospectdependente_info"": {""numProspect"": 25700, ""numDependente"": 25701, " &
            """cartorio"": ""B"", ""usuarioCadastrou"": ""ana"", ""codGrauParentesco"": " & grau & ", ""dataCadastro"": ""2024-05-01""}, ""atualizadependente_pessoas"": true, ""usuario_logado"": ""ana""}")
        Dim vinculos = Function() CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(MIN(NumGPar_Dep) AS VARCHAR) + ' ' + " &
            "ISNULL((SELECT CartorioNasc_Dep FROM Dependente WHERE CodFunc_Dep = 25700 AND CodDepCad_Dep = 25701), '-') FROM Dependente WHERE CodFunc_Dep IN (25700, 25701)"))

        alterar(1)
        Assert.Equal("2 1 B", vinculos())
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Dependente WHERE CodFunc_Dep = 25701 AND CodDepCad_Dep = 25700")))

        alterar(2)
        Assert.Equal("1 2 B", vinculos())
    End Sub

    ''' <summary>A follow-up in an open group but a closed relationship (one with an end date) is not deleted (RelacionamentoFechado).</summary>
    <Fact>
    Public Sub AcompanhamentoDeRelacionamentoFechadoNaoEExcluido()
        api.Executar("INSERT INTO ProspectGrupoRelacionamento (NumProsp_pgr, NumGrlc_pgr, Num_pgr, DataCad_pgr) VALUES (31930, 31930, 1, '2024-01-01')")
        api.Executar("INSERT INTO ProspectAgrupRelacionamento (NumProsp_par, NumGrlc_par, NumPgr_par, NumRlc_par, DataCad_par, DataFim_par) VALUES (31930, 31930, 1, 1, '2024-01-01', '2024-02-01')")
        api.Executar("INSERT INTO ProspectAcomp (NumProsp_ppa, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_ppa, Obs_ppa, DataCad_ppa, DataAcomp_ppa) VALUES (31930, 31930, 1, 1, 1, 'Ligou', '2024-01-10', '2024-01-10')")

        Assert.Equal("1", api.Postar("Prospect/GerenciarExclusaoAcompanhamento", "{""num_prosp"":31930,""num_grlc"":31930,""num_pgr"":1,""num_rlc"":1,""num_acomp"":1,""usr_cod"":""ana""}"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ProspectAcomp WHERE NumProsp_ppa = 31930")))
    End Sub

    ''' <summary>
    ''' A prospect's relationship in a group, altered, takes the forecast, end and type sent; its other relationship in the
    ''' group and the same relationship in its other group stay as they were.
    ''' </summary>
    <Fact>
    Public Sub AgrupamentoAlteradoSoNaSuaChave()
        api.Executar("INSERT INTO ProspectAgrupRelacionamento (NumProsp_par, NumGrlc_par, NumPgr_par, NumRlc_par, DataCad_par, UsrCad_par, Tipo_par) VALUES " &
            "(25620, 25621, 1, 1, '2024-01-01', 'ANA', 0), (25620, 25621, 1, 2, '2024-01-02', 'ANA', 0), (25620, 25621, 2, 1, '2024-01-03', 'ANA', 0)")

        api.Postar("Prospect/AlterarAgrupRelacionamentoDoProspect", "{""num_prosp"":25620,""num_grlc"":25621,""num_pgr"":1,""num_rlc"":1,""data_prev"":""2024-02-15""," &
            """data_fim"":""2024-03-01"",""tipo"":1,""data_cadastro"":""2024-01-01"",""usuario"":""ANA""}")

        Dim agrupamento = Function(grupo As Integer, relacionamento As Integer) CStr(api.Executar("SELECT ISNULL(CONVERT(VARCHAR(10), DataPrev_par, 120), '-') + ' ' + ISNULL(CONVERT(VARCHAR(10), DataFim_par, 120), '-') + ' ' + " &
            "CAST(Tipo_par AS VARCHAR) + ' ' + CONVERT(VARCHAR(10), DataCad_par, 120) + ' ' + UsrCad_par FROM ProspectAgrupRelacionamento WHERE NumProsp_par = 25620 AND NumGrlc_par = 25621 AND NumPgr_par = " & grupo & " AND NumRlc_par = " & relacionamento))
        Assert.Equal("2024-02-15 2024-03-01 1 2024-01-01 ANA", agrupamento(1, 1))
        Assert.Equal("- - 0 2024-01-02 ANA", agrupamento(1, 2))
        Assert.Equal("- - 0 2024-01-03 ANA", agrupamento(2, 1))
    End Sub

    ''' <summary>Deleting a prospect's relationship group (group 55001, the prospect's group number 2) deletes the group row and its relationships.</summary>
    <Fact>
    Public Sub GrupoDeRelacionamentoDoProspectExcluido()
        api.Executar("INSERT INTO ProspectGrupoRelacionamento (NumProsp_pgr, NumGrlc_pgr, Num_pgr, DataCad_pgr) VALUES (55000, 55001, 2, '2024-01-01')")
        api.Executar("INSERT INTO ProspectAgrupRelacionamento (NumProsp_par, NumGrlc_par, NumPgr_par, NumRlc_par, DataCad_par) VALUES (55000, 55001, 2, 1, '2024-01-01')")

        api.Postar("Prospect/GerenciarExclusaoGrupoRelacionamentoDoProspect", "{""num_prosp"":55000,""numgrupo_relac"":55001,""numgruporelac_prosp"":2,""num_relac"":0,""num_acomp"":0}")
        Assert.Equal(0, CInt(api.Executar("SELECT (SELECT COUNT(*) FROM ProspectGrupoRelacionamento WHERE NumProsp_pgr = 55000) + (SELECT COUNT(*) FROM ProspectAgrupRelacionamento WHERE NumProsp_par = 55000)")))
    End Sub

    ''' <summary>Deleting one relationship of a prospect's group deletes it with its follow-up; the group and its other relationship stay.</summary>
    <Fact>
    Public Sub RelacionamentoDoGrupoDoProspectExcluido()
        api.Executar("INSERT INTO ProspectGrupoRelacionamento (NumProsp_pgr, NumGrlc_pgr, Num_pgr, DataCad_pgr) VALUES (55010, 55011, 2, '2024-01-01')")
        api.Executar("INSERT INTO ProspectAgrupRelacionamento (NumProsp_par, NumGrlc_par, NumPgr_par, NumRlc_par, DataCad_par) VALUES (55010, 55011, 2, 1, '2024-01-01'), (55010, 55011, 2, 3, '2024-01-01')")
        api.Executar("INSERT INTO ProspectAcomp (NumProsp_ppa, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_ppa, Obs_ppa, DataCad_ppa, DataAcomp_ppa) VALUES (55010, 55011, 2, 1, 1, 'Ligou', '2024-01-10', '2024-01-10')")

        api.Postar("Prospect/GerenciarExclusaoAgrupRelacionamentoDoProspect", "{""num_prosp"":55010,""numgrupo_relac"":55011,""numgruporelac_prosp"":2,""num_relac"":1,""num_acomp"":0}")
        Assert.Equal("1 3 0", CStr(api.Executar("SELECT CAST((SELECT COUNT(*) FROM ProspectGrupoRelacionamento WHERE NumProsp_pgr = 55010) AS VARCHAR) + ' ' + " &
            "CAST((SELECT SUM(NumRlc_par) FROM ProspectAgrupRelacionamento WHERE NumProsp_par = 55010) AS VARCHAR) + ' ' + CAST((SELECT COUNT(*) FROM ProspectAcomp WHERE NumProsp_ppa = 55010) AS VARCHAR)")))
    End Sub

    ''' <summary>A prospect group's relationships are listed closed first, by end date, and the open one (no end date) last.</summary>
    <Fact>
    Public Sub RelacionamentosDoGrupoComOsAbertosPorUltimo()
        api.Executar("INSERT INTO Relacionamento (Num_rlc, Descr_rlc) VALUES (55021, 'Visita'), (55022, 'Proposta'), (55023, 'Retorno')")
        api.Executar("INSERT INTO ProspectAgrupRelacionamento (NumProsp_par, NumGrlc_par, NumPgr_par, NumRlc_par, DataCad_par, DataFim_par) VALUES " &
            "(55020, 55020, 1, 55021, '2024-01-01', NULL), (55020, 55020, 1, 55022, '2024-01-01', '2024-03-01'), (55020, 55020, 1, 55023, '2024-01-01', '2024-02-01')")

        Dim linhas = JArray.Parse(api.Postar("Prospect/ConsultarAgrupamentoPorProspGrupoRelacionamento", "{""num_prosp"":55020,""num_grlc"":55020,""num_pgr"":1}"))(0).First.First.Skip(1)
        Assert.Equal({55023, 55022, 55021}, linhas.Select(Function(l) CInt(l("NumRlc_par"))))
    End Sub

    ''' <summary>Deleting a prospect's driver's licence (type 4) with the person's documents kept in step deletes the linked person's licence and keeps its identity card (type 1).</summary>
    <Fact>
    Public Sub CnhDoProspectExcluidaDaPessoaVinculada()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (55030, 'Bia Prado', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (55030, 'Bia Prado', 0, '2024-05-02', 'ANA', 55030)")
        api.Executar("INSERT INTO ProspectDoc (NumPpt_ppd, Tipo_ppd, Registro_ppd) VALUES (55030, 4, 'CNH-55030')")
        api.Executar("INSERT INTO PessoasDoc (CodPes_Doc, Tipo_Doc, Registro_Doc) VALUES (55030, 1, 'RG-55030'), (55030, 4, 'CNH-55030')")

        api.Postar("Prospect/ExcluirDocumentoProspectPorChave", "{""cod_prospect"": 55030, ""tipo_doc"": 4, ""atualizar_pessoas"": true, ""usuario_logado"": ""ana""}")
        Assert.Equal("RG-55030", CStr(api.Executar("SELECT MAX(Registro_Doc) FROM PessoasDoc WHERE CodPes_Doc = 55030 HAVING COUNT(*) = 1")))
    End Sub

    ''' <summary>A natural person's (tipo_ppt 0) addresses come back with the commercial one (type 2), the employer address only a natural person's save writes.</summary>
    <Fact>
    Public Sub EnderecoComercialDoProspectPessoaFisica()
        api.Executar("INSERT INTO ProspectEndereco (NumPpt_pend, Tipo_pend, Endereco_pend, TipoEndEmp_pend) VALUES (65000, 0, 'Rua Casa', 0), (65000, 2, 'Av Trabalho', 1)")

        Dim tabelas = api.Postar("Prospect/ConsultarProspectEndereco", "{""num_ppt"": 65000, ""tipo_ppt"": 0}")
        Assert.Contains("Av Trabalho", tabelas)
    End Sub

    ''' <summary>A prospect's additional data brings its employer's address from its own commercial address (type 2) when the employer is not a registered company (TipoEndEmp_pend 0).</summary>
    <Fact>
    Public Sub DadosAdicionaisTrazemOEnderecoComercialProprio()
        api.Executar("INSERT INTO ProspectFis (NumPpt_ppf, Sexo_ppf) VALUES (65001, 1)")
        api.Executar("INSERT INTO ProspectEndereco (NumPpt_pend, Tipo_pend, Endereco_pend, NomeEmp_pend, TipoEndEmp_pend) VALUES (65001, 2, 'Av Trabalho', 'Loja Sul', 0)")

        Dim linha = JArray.Parse(api.Postar("Prospect/ConsultarDadosAdicionaisProspect", "{""cod_prospect"": 65001}"))(0)("DadosAdicionais")(1)
        Assert.Equal("Av Trabalho Loja Sul", $"{linha("Endereco_pend")} {linha("NomeEmp_pend")}")
    End Sub

    ''' <summary>The additional data sent are saved under the prospect they name, in place of its stored ones, in one row; another prospect's stay.</summary>
    <Fact>
    Public Sub DadosAdicionaisSaoGravadosNoProspect()
        api.Executar("INSERT INTO ProspectFis (NumPpt_ppf, Sexo_ppf) VALUES (65200, 1), (25671, 1)")
        api.Postar("Prospect/GravarDadosAdicionais", "{""prospectfis_info"": {""numeroProspect"": 65200, ""sexo"": 2}, ""atualizar_pessoas"": false, ""usuario_logado"": ""ana""}")
        Assert.Equal("2 1 1", CStr(api.Executar("SELECT CAST(MAX(Sexo_ppf) AS VARCHAR) + ' ' + CAST(COUNT(*) AS VARCHAR) + ' ' + (SELECT CAST(Sexo_ppf AS VARCHAR) FROM ProspectFis WHERE NumPpt_ppf = 25671) FROM ProspectFis WHERE NumPpt_ppf = 65200")))
    End Sub

    ''' <summary>A phone held by another person is told apart (OutraPessoa, 3) when the request names the prospect's own person.</summary>
    <Fact>
    Public Sub TelefoneDeOutraPessoaEApontadoComAPessoaDoProspect()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (45010, 'Dono'), (45011, 'Cliente')")
        api.Executar("INSERT INTO PesTel (Pes_tel, Ddd_tel, Fone_tel, Tipo_tel, Principal_tel) VALUES (45010, '62', '39995010', 0, 1)")
        Dim telefones = "[{\""ProspectTel\"":[{\""DDD_ptl\"":\""System.String\"",\""Fone_ptl\"":\""System.String\"",\""Ramal_ptl\"":\""System.String\"",\""Tipo_ptl\"":\""System.String\""}]}]"

        Assert.Equal("3", api.Postar("Prospect/ValidarTelefoneProspect", "{""num_prosp"":45012,""d_d_d"":""62"",""telefone"":""39995010"",""cod_pes"":45011,""dsprosp_tel_json"":""" & telefones & """}"))
    End Sub

    ''' <summary>Deleting a prospect's spouse (kinship 1) with the people kept in step deletes both rows of the linked people's spouse pair, as the prospect's own pair is.</summary>
    <Fact>
    Public Sub ConjugeExcluidoNosDoisSentidosDasPessoasVinculadas()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (45030, 'Ivo Lima', 0), (45031, 'Ana Lima', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (45030, 'Ivo Lima', 0, '2024-05-02', 'ANA', 45030), (45031, 'Ana Lima', 0, '2024-05-02', 'ANA', 45031)")
        api.Executar("INSERT INTO ProspectDependente (NumPpt_Pdep, NumPptDep_Pdep, NumGPar_Pdep) VALUES (45030, 45031, 1), (45031, 45030, 1)")
        api.Executar("INSERT INTO Dependente (CodFunc_Dep, CodDepCad_Dep, NumGPar_Dep) VALUES (45030, 45031, 1), (45031, 45030, 1)")

        api.Postar("Prospect/ExcluirDependenteProspect", "{""cod_prospect"": 45030, ""cod_dependente"": 45031, ""grau_parentesco"": 1, ""atualizar_pessoas"": true, ""usuario_logado"": ""ana""}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Dependente WHERE CodFunc_Dep IN (45030, 45031) OR CodDepCad_Dep IN (45030, 45031)")))
    End Sub

    ''' <summary>A prospect saved from its person (buscouDePessoas) takes each of the person's documents, here an identity card and a CPF.</summary>
    <Fact>
    Public Sub ProspectVindoDaPessoaRecebeTodosOsDocumentosDela()
        api.Permitir("CRPROSPECT")
        For Each comando In {
            "INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (63200, 'Site', 0)",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (63200, 'Ivo Lima', 0, '52998224725')",
            "INSERT INTO PessoasDoc (CodPes_Doc, Tipo_Doc, Registro_Doc) VALUES (63200, 1, 'RG-63200'), (63200, 2, 'CPF-63200')",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt) VALUES (63200, 'Ivo Lima', 0, '2024-05-02', 'ANA', 63200, '52998224725')"}
            api.Executar(comando)
        Next
        api.Postar("Prospect/GravarProspect", JsonConvert.SerializeObject(New With {.buscouDePessoas = True,
            .prospect = New With {.numeroProspect = 63200, .nomeProspect = "Ivo Lima", .naturezaJuridica = 0, .cpfCnpj = "52998224725", .canalComunicacao = 63200,
                .numeroCliente = 63200, .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA"},
            .prospectTelefones = {New With {.ddd = "62", .telefone = "32226320", .tipoTelefone = 0, .principal = True}}}))

        Assert.Equal("1 RG-63200, 2 CPF-63200", api.Executar("SELECT MIN(CAST(Tipo_ppd AS varchar) + ' ' + Registro_ppd) + ', ' + MAX(CAST(Tipo_ppd AS varchar) + ' ' + Registro_ppd) FROM ProspectDoc WHERE NumPpt_ppd = 63200"))
    End Sub

    ''' <summary>A prospect saved from its person (buscouDePessoas) takes each of the person's dependants who have a prospect of their own.</summary>
    <Fact>
    Public Sub ProspectVindoDaPessoaRecebeTodosOsDependentesDela()
        api.Permitir("CRPROSPECT")
        For Each comando In {
            "INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (63300, 'Site', 0)",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (63300, 'Eva Reis', 0, '11144477735'), (63301, 'Rui Reis', 0, NULL), (63302, 'Ana Reis', 0, NULL)",
            "INSERT INTO Dependente (CodFunc_Dep, CodDepCad_Dep, NumGPar_Dep, UsrAlt_Dep, DataAlt_Dep) VALUES (63300, 63301, 3, 'ANA', '2024-05-02'), (63300, 63302, 3, 'ANA', '2024-05-02')",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt, CodPes_ppt) VALUES (63300, 'Eva Reis', 0, '2024-05-02', 'ANA', 63300, '11144477735', NULL), " &
                "(63301, 'Rui Reis', 0, '2024-05-02', 'ANA', 63300, NULL, 63301), (63302, 'Ana Reis', 0, '2024-05-02', 'ANA', 63300, NULL, 63302)"}
            api.Executar(comando)
        Next
        api.Postar("Prospect/GravarProspect", JsonConvert.SerializeObject(New With {.buscouDePessoas = True,
            .prospect = New With {.numeroProspect = 63300, .nomeProspect = "Eva Reis", .naturezaJuridica = 0, .cpfCnpj = "11144477735", .canalComunicacao = 63300,
                .numeroCliente = 63300, .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA"},
            .prospectTelefones = {New With {.ddd = "62", .telefone = "32226330", .tipoTelefone = 0, .principal = True}}}))

        Assert.Equal("63301 63302", api.Executar("SELECT CAST(MIN(NumPptDep_Pdep) AS varchar) + ' ' + CAST(MAX(NumPptDep_Pdep) AS varchar) FROM ProspectDependente WHERE NumPpt_Pdep = 63300"))
    End Sub

    ''' <summary>A phone checked against the prospect's own list of two is the prospect's own (2, ProspectAtual) also when it is not the list's last.</summary>
    <Fact>
    Public Sub TelefoneDaListaDoProprioProspectNaoSoOUltimo()
        Assert.Equal("2", api.Postar("Prospect/ValidarTelefoneProspect", "{""num_prosp"":63400,""d_d_d"":""62"",""telefone"":""36340000"",""cod_pes"":0,""dsprosp_tel_json"":""[{\""ProspectTel\"":[" &
            "{\""DDD_ptl\"":\""System.String\"",\""Fone_ptl\"":\""System.String\"",\""Ramal_ptl\"":\""System.String\"",\""Tipo_ptl\"":\""System.String\""}," &
            "{\""DDD_ptl\"":\""62\"",\""Fone_ptl\"":\""36340000\"",\""Ramal_ptl\"":\""\"",\""Tipo_ptl\"":\""0\""},{\""DDD_ptl\"":\""62\"",\""Fone_ptl\"":\""36340001\"",\""Ramal_ptl\"":\""\"",\""Tipo_ptl\"":\""0\""}]}]""}"))
    End Sub

    ''' <summary>The last page of the prospect search holds only the rows left after the pages before it: of three prospects at two a page, page 2 is the third alone.</summary>
    <Fact>
    Public Sub UltimaPaginaDosProspectsTrazSoOQueSobra()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (70101, 'Pag70 A', 0, '2024-05-02', 'ANA'), (70102, 'Pag70 B', 0, '2024-05-02', 'ANA'), (70103, 'Pag70 C', 0, '2024-05-02', 'ANA')")

        Dim pagina = JObject.Parse(api.Postar("Prospect/ConsultarProspectsComFiltroEPaginacao", "{""enumop_visao"": 2, ""enumbuscar_por"": 0, ""valor_pesquisar"": ""Pag70%"", " &
                                              """qtd_registros"": 2, ""num_pagina"": 2, ""order_by"": ""Num_ppt ASC"", ""todos_prospect"": true}"))
        Assert.Equal("3: 70103", $"{pagina("totalRegistros")}: {String.Join(",", pagina("prospects").Select(Function(p) CStr(p("Num_ppt"))))}")
    End Sub

    ''' <summary>The paged prospect search of one responsible (Hierarquia, not all prospects) lists only that responsible's prospects.</summary>
    <Fact>
    Public Sub ProspectsPaginadosDoResponsavel()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (49015, 'Rosa 49015'), (49016, 'Davi 49016')")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPesRespons_ppt) VALUES " &
                     "(49010, 'Ana 49010', 0, '2024-05-02', 'ANA', 49015), (49011, 'Rui 49011', 0, '2024-05-02', 'ANA', 49016)")

        Dim pagina = JObject.Parse(api.Postar("Prospect/ConsultarProspectsComFiltroEPaginacao", "{""enum_opcao"": 0, ""cod_responsavel"": ""49015"", ""enumop_visao"": 2, ""enumbuscar_por"": 0, " &
                                              """valor_pesquisar"": """", ""qtd_registros"": 10, ""num_pagina"": 1, ""order_by"": ""Num_ppt ASC"", ""todos_prospect"": false}"))
        Assert.Equal("1: 49010", $"{pagina("totalRegistros")}: {String.Join(",", pagina("prospects").Select(Function(p) CStr(p("Num_ppt"))))}")
    End Sub

    ''' <summary>The prospect search by registration date ("dd/mm/yyyy|dd/mm/yyyy") lists the prospects registered in that span.</summary>
    <Fact>
    Public Sub BuscaDeProspectsPorDataDeCadastro()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (45601, 'Dt456 A', 0, '1987-03-10', 'ANA'), (45602, 'Dt456 B', 0, '1987-04-05', 'ANA')")

        Dim pagina = JObject.Parse(api.Postar("Prospect/ConsultarProspectsComFiltroEPaginacao", "{""enumop_visao"": 2, ""enumbuscar_por"": 3, ""valor_pesquisar"": ""01/03/1987|31/03/1987"", " &
                                              """qtd_registros"": 10, ""num_pagina"": 1, ""order_by"": ""Num_ppt ASC"", ""todos_prospect"": true}"))
        Assert.Equal("1: 45601", $"{pagina("totalRegistros")}: {String.Join(",", pagina("prospects").Select(Function(p) CStr(p("Num_ppt"))))}")
    End Sub

    ''' <summary>The prospect search by last follow-up ("dd/mm/yyyy|dd/mm/yyyy") lists the prospects whose last follow-up falls in that span, not those followed up before or after it.</summary>
    <Fact>
    Public Sub BuscaDeProspectsPorDataDoUltimoAcompanhamento()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (13201, 'Ac132 A', 0, '1932-01-05', 'ANA'), (13202, 'Ac132 B', 0, '1932-01-05', 'ANA'), (13203, 'Ac132 C', 0, '1932-01-05', 'ANA')")
        api.Executar("INSERT INTO ProspectAcomp (NumProsp_ppa, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_ppa, Obs_ppa, DataCad_ppa, DataAcomp_ppa) VALUES " &
                     "(13201, 13201, 1, 1, 1, 'Ligou', '1932-03-10', '1932-03-10'), (13202, 13202, 1, 1, 1, 'Ligou', '1932-05-20', '1932-05-20'), (13203, 13203, 1, 1, 1, 'Ligou', '1932-02-01', '1932-02-01')")

        Dim pagina = JObject.Parse(api.Postar("Prospect/ConsultarProspectsComFiltroEPaginacao", "{""enumop_visao"": 2, ""enumbuscar_por"": 4, ""valor_pesquisar"": ""01/03/1932|31/03/1932"", " &
                                              """qtd_registros"": 10, ""num_pagina"": 1, ""order_by"": ""Num_ppt ASC"", ""todos_prospect"": true}"))
        Assert.Equal("1: 13201", $"{pagina("totalRegistros")}: {String.Join(",", pagina("prospects").Select(Function(p) CStr(p("Num_ppt"))))}")
    End Sub

    ''' <summary>A prospect's interest sent with an unregistered product before a registered one is refused, naming the unregistered product.</summary>
    <Fact>
    Public Sub InteresseComProdutoNaoCadastradoAntesDeOutroRecusado()
        api.Permitir("CRPROSPECT")
        api.Permitir("CRPROSPECTIMOVEL")
        For Each comando In {
            "INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (45800, 'Site', 0)",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt) VALUES (45800, 'Lia Dias', 0, '2024-05-02', 'ANA', 45800, '45800458073')",
            "INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (45800, 'Sala 45800')",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (45802, 'Rui Vendas', 0)"}
            api.Executar(comando)
        Next
        Dim resposta = api.Cliente.PostAsync("api/v1/Prospect/GravarProspect", New StringContent(JsonConvert.SerializeObject(New With {
            .prospect = New With {.numeroProspect = 45800, .nomeProspect = "Lia Dias", .naturezaJuridica = 0, .cpfCnpj = "45800458073", .canalComunicacao = 45800,
                .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA", .numeroResponsavel = 45802},
            .permitirResponsavelSemEstrutura = True, .prospectTelefones = {New With {.ddd = "62", .telefone = "32224580", .tipoTelefone = 0, .principal = True}},
            .prospectInteresse = New With {.numeroInteresse = 0, .dataCadastro = "2024-05-03", .interessadoEm = 1, .faixaPrecoInicial = 100000, .faixaPrecoFinal = 200000},
            .prospectInteresseProdutos = {New With {.numeroProduto = 45801}, New With {.numeroProduto = 45800}}}), Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("O código do produto [45801] do interesse do prospect não está cadastrado.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM ProspectInteresseProduto WHERE NumPpt_pip = 45800")))
    End Sub

    ''' <summary>A prospect's interest sent with an unregistered city before a registered one is refused, naming the unregistered city.</summary>
    <Fact>
    Public Sub InteresseComCidadeNaoCadastradaAntesDeOutraRecusado()
        api.Permitir("CRPROSPECT")
        api.Permitir("CRPROSPECTIMOVEL")
        For Each comando In {
            "INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (45810, 'Site', 0)",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt) VALUES (45810, 'Ana Dias', 0, '2024-05-02', 'ANA', 45810, '45810458190')",
            "INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (45810, 'Sala 45810')",
            "INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid) VALUES (45810, 'Goiania', 'GO')",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (45812, 'Rui Vendas', 0)"}
            api.Executar(comando)
        Next
        Dim resposta = api.Cliente.PostAsync("api/v1/Prospect/GravarProspect", New StringContent(JsonConvert.SerializeObject(New With {
            .prospect = New With {.numeroProspect = 45810, .nomeProspect = "Ana Dias", .naturezaJuridica = 0, .cpfCnpj = "45810458190", .canalComunicacao = 45810,
                .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA", .numeroResponsavel = 45812},
            .permitirResponsavelSemEstrutura = True, .prospectTelefones = {New With {.ddd = "62", .telefone = "32224581", .tipoTelefone = 0, .principal = True}},
            .prospectInteresse = New With {.numeroInteresse = 0, .dataCadastro = "2024-05-03", .interessadoEm = 1, .faixaPrecoInicial = 100000, .faixaPrecoFinal = 200000},
            .prospectInteresseProdutos = {New With {.numeroProduto = 45810}},
            .prospectInteresseBairros = {New With {.numeroCidade = 45819}, New With {.numeroCidade = 45810}}}), Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("A cidade [45819] do interesse não está cadastrada.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM ProspectInteresseBairro WHERE NumPpt_pib = 45810")))
    End Sub

    ''' <summary>
    ''' A prospect's interest in two neighbourhoods of one city is saved, not refused as a city without neighbourhood repeated;
    ''' sent again with no interest number (numeroInteresse), it is saved as a new interest with its product and
    ''' neighbourhoods, not answered with a server error.
    ''' </summary>
    <Fact>
    Public Sub InteresseEmDoisBairrosDaMesmaCidadeGravado()
        api.Permitir("CRPROSPECT")
        api.Permitir("CRPROSPECTIMOVEL")
        For Each comando In {
            "INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (53000, 'Site', 0)",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt) VALUES (53000, 'Ana Brito', 0, '2024-05-02', 'ANA', 53000, '53000530070')",
            "INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (53000, 'Sala 53000')",
            "INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid) VALUES (53000, 'Anapolis', 'GO')",
            "INSERT INTO Bairro (Num_brr, NumCid_brr, Desc_brr) VALUES (53000, 53000, 'Centro'), (53001, 53000, 'Jundiai')",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (53002, 'Rui Vendas', 0)"}
            api.Executar(comando)
        Next
        Dim gravar = Sub(interesse As Object) api.Postar("Prospect/GravarProspect", JsonConvert.SerializeObject(New With {
            .prospect = New With {.numeroProspect = 53000, .nomeProspect = "Ana Brito", .naturezaJuridica = 0, .cpfCnpj = "53000530070", .canalComunicacao = 53000,
                .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA", .numeroResponsavel = 53002},
            .permitirResponsavelSemEstrutura = True, .prospectTelefones = {New With {.ddd = "62", .telefone = "32225300", .tipoTelefone = 0, .principal = True}},
            .prospectInteresse = interesse,
            .prospectInteresseProdutos = {New With {.numeroProduto = 53000}},
            .prospectInteresseBairros = {New With {.numeroCidade = 53000, .numeroBairro = 53000}, New With {.numeroCidade = 53000, .numeroBairro = 53001}}}))

        gravar(New With {.numeroInteresse = 0, .dataCadastro = "2024-05-03", .interessadoEm = 1, .faixaPrecoInicial = 100000, .faixaPrecoFinal = 200000})
        Assert.Equal(2L, CLng(api.Executar("SELECT COUNT(*) FROM ProspectInteresseBairro WHERE NumPpt_pib = 53000")))

        gravar(New With {.dataCadastro = "2024-05-04", .interessadoEm = 1, .faixaPrecoInicial = 100000, .faixaPrecoFinal = 200000})
        Assert.Equal(2L, CLng(api.Executar("SELECT COUNT(*) FROM ProspectInteresseBairro WHERE NumPpt_pib = 53000 AND NumPpi_pib = 2")))
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM ProspectInteresseProduto WHERE NumPpt_pip = 53000 AND NumPpi_pip = 2")))
    End Sub

    ''' <summary>
    ''' A stored prospect saved again under its number is changed in place: its name is the one sent, its phones the ones sent,
    ''' and who registered it and when are kept whatever the request says; another prospect's phone stays. One stored with no
    ''' CPF/CNPJ is changed in place as well and takes the one sent.
    ''' </summary>
    <Fact>
    Public Sub ProspectGravadoDeNovoEAlteradoNoLugar()
        api.Permitir("CRPROSPECT")
        For Each comando In {
            "INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (25730, 'Site', 0)",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt) VALUES (25730, 'Rosa Dias', 0, '2024-05-02', 'ANA', 25730, '25730257309'), " &
                "(25731, 'Rui Dias', 0, '2024-05-02', 'ANA', 25730, NULL)",
            "INSERT INTO ProspectTel (NumProsp_ptl, DDD_ptl, Fone_ptl, Tipo_ptl, Principal_ptl) VALUES (25730, '62', '32225730', 0, 1), (25731, '62', '32225731', 0, 1)"}
            api.Executar(comando)
        Next

        Assert.Equal("25730", api.Postar("Prospect/GravarProspect", JsonConvert.SerializeObject(New With {
            .prospect = New With {.numeroProspect = 25730, .nomeProspect = "Rosa Dias Lima", .naturezaJuridica = 0, .cpfCnpj = "25730257309", .canalComunicacao = 25730,
                .dataCadastro = "2024-06-01", .usuarioCadastro = "OUTRO"},
            .prospectTelefones = {New With {.ddd = "62", .telefone = "32225739", .tipoTelefone = 0, .principal = True}}})))

        Assert.Equal("Rosa Dias Lima ANA 2024-05-02", CStr(api.Executar("SELECT Nome_ppt + ' ' + UsrCad_ppt + ' ' + CONVERT(VARCHAR(10), DataCad_ppt, 120) FROM Prospect WHERE Num_ppt = 25730")))
        Assert.Equal("32225739 1", CStr(api.Executar("SELECT MAX(Fone_ptl) + ' ' + CAST(COUNT(*) AS VARCHAR) FROM ProspectTel WHERE NumProsp_ptl = 25730")))
        Assert.Equal("32225731", CStr(api.Executar("SELECT Fone_ptl FROM ProspectTel WHERE NumProsp_ptl = 25731")))

        Assert.Equal("25731", api.Postar("Prospect/GravarProspect", JsonConvert.SerializeObject(New With {
            .prospect = New With {.numeroProspect = 25731, .nomeProspect = "Rui Dias Lima", .naturezaJuridica = 0, .cpfCnpj = "25731257345", .canalComunicacao = 25730,
                .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA"},
            .prospectTelefones = {New With {.ddd = "62", .telefone = "32225731", .tipoTelefone = 0, .principal = True}}})))
        Assert.Equal("Rui Dias Lima 25731257345", CStr(api.Executar("SELECT Nome_ppt + ' ' + CPF_ppt FROM Prospect WHERE Num_ppt = 25731")))
    End Sub

    ''' <summary>
    ''' A stored prospect saved with a dependant and its linked person not to be updated (atualizarPessoas false) gets the
    ''' dependant; the linked people's own dependants are left as they were.
    ''' </summary>
    <Fact>
    Public Sub DependenteGravadoComOProspectSemAtualizarPessoasNaoAlteraOsDaPessoa()
        api.Permitir("CRPROSPECT")
        For Each comando In {
            "INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (11700, 'Site', 0)",
            "INSERT INTO GrauParentesco (Num_Gpar, Descricao_Gpar) SELECT 3, 'Filho' WHERE NOT EXISTS (SELECT 1 FROM GrauParentesco WHERE Num_Gpar = 3)",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (11700, 'Vera Lins', 0), (11701, 'Davi Lins', 0)",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CodPes_ppt, CPF_ppt) VALUES " &
                "(11700, 'Vera Lins', 0, '2024-05-02', 'ANA', 11700, 11700, '11700117050'), (11701, 'Davi Lins', 0, '2024-05-02', 'ANA', 11700, 11701, NULL)"}
            api.Executar(comando)
        Next

        Assert.Equal("11700", api.Postar("Prospect/GravarProspect", JsonConvert.SerializeObject(New With {.atualizarPessoas = False,
            .prospect = New With {.numeroProspect = 11700, .nomeProspect = "Vera Lins", .naturezaJuridica = 0, .cpfCnpj = "11700117050", .canalComunicacao = 11700,
                .numeroCliente = 11700, .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA"},
            .prospectTelefones = {New With {.ddd = "62", .telefone = "32221170", .tipoTelefone = 0, .principal = True}},
            .prospectDependente = {New With {.numProspect = 11700, .numDependente = 11701, .codGrauParentesco = 3, .usuarioCadastrou = "ANA"}}})))

        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ProspectDependente WHERE NumPpt_Pdep = 11700 AND NumPptDep_Pdep = 11701")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Dependente WHERE CodFunc_Dep IN (11700, 11701)")))
    End Sub

    ''' <summary>A prospect saved with its linked person updated (atualizarPessoas) comments on the person the address it had before and the one it takes.</summary>
    <Fact>
    Public Sub EnderecoDaPessoaAtualizadoPeloProspectComentaOAnterior()
        api.Permitir("CRPROSPECT")
        For Each comando In {
            "INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (53010, 'Site', 0)",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (53010, 'Rita Lobo', 0, '53010530196')",
            "INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend) VALUES (53010, 0, 'Rua Antiga')",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt, CodPes_ppt) VALUES (53010, 'Rita Lobo', 0, '2024-05-02', 'ANA', 53010, '53010530196', 53010)"}
            api.Executar(comando)
        Next
        api.Postar("Prospect/GravarProspect", JsonConvert.SerializeObject(New With {.atualizarPessoas = True,
            .prospect = New With {.numeroProspect = 53010, .nomeProspect = "Rita Lobo", .naturezaJuridica = 0, .cpfCnpj = "53010530196", .canalComunicacao = 53010,
                .numeroCliente = 53010, .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA"},
            .prospectEnderecoPrincipal = New With {.logradouro = "Rua Nova"},
            .prospectTelefones = {New With {.ddd = "62", .telefone = "32225301", .tipoTelefone = 0, .principal = True}}}))

        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Comentario WHERE NumDoc_Com = 'PESSOAS 53010' AND Comentario_Com LIKE '%Endereço | Rua Antiga | Rua Nova%'")))
    End Sub

    ''' <summary>The people offered for a prospect: those no prospect holds yet and the prospect's own, not another prospect's.</summary>
    <Fact>
    Public Sub PessoasPorProspectLivresOuDoProprio()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (64200, 'Pes6420 A', 0), (64201, 'Pes6420 B', 0), (64202, 'Pes6420 C', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (64200, 'Pes6420 A', 0, '2024-05-02', 'ANA', 64200), (64202, 'Pes6420 C', 0, '2024-05-02', 'ANA', 64202)")
        Dim pessoas = CType(JArray.Parse(api.Postar("Prospect/ConsultarPessoasPorProspect", "{""nome_pes"":"""",""tipo_pes"":0,""num_prosp"":64200}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"64200", "64201"}, pessoas.Select(Function(p) CStr(p("Cod_pes"))).Where(Function(c) c.StartsWith("6420")))
    End Sub

    ''' <summary>A person searched by name whom two prospects hold is listed once.</summary>
    <Fact>
    Public Sub PessoaDeDoisProspectsListadaUmaVez()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (64300, 'Pes6430 A', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (64300, 'Pes6430 A', 0, '2024-05-02', 'ANA', 64300), (64301, 'Pes6430 A', 0, '2024-05-03', 'ANA', 64300)")
        Dim pessoas = CType(JArray.Parse(api.Postar("Prospect/ConsultarPessoasPorProspect", "{""nome_pes"":""Pes6430%"",""tipo_pes"":0,""num_prosp"":64300}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"64300"}, pessoas.Select(Function(p) CStr(p("Cod_pes"))))
    End Sub

    ''' <summary>
    ''' With e-mails set not to be repeated (WPermiteEmailDuplicado "NAO", as the people's check reads it whatever its case), a
    ''' prospect's e-mail another prospect holds is refused naming that prospect.
    ''' </summary>
    <Fact>
    Public Sub EmailDeOutroProspectRecusadoComAConfiguracaoEmMaiusculas()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, Email_ppt) VALUES (55040, 'Eva Lima', 0, '2024-05-02', 'ANA', 'eva55040@exemplo.com')")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WPermiteEmailDuplicado', 'NAO')")
        Try
            Dim texto = api.Postar("Prospect/ValidarEmailDuplicadoProspect", "{""num_ppt"":55041,""email_ppt"":""eva55040@exemplo.com""}")
            Assert.False(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
            Assert.Contains("55040 - Eva Lima", texto)
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPermiteEmailDuplicado'")
        End Try
    End Sub

    ''' <summary>
    ''' A prospect's document with a registry of 20 characters and a nation code of 5, which its columns (ProspectDoc.Registro_ppd, 25;
    ''' CodNacao_ppd, 5) and the person's document take, and with an expiry date but no registration date (stored as NULL), passes
    ''' the request's checks and the save's, which finds the nation and its UF, and is stored for the signed-in user.
    ''' </summary>
    <Fact>
    Public Sub DocumentoDoProspectComRegistroENacaoDaLarguraDasColunasPassaAValidacao()
        api.Permitir("CRPROSPECT")
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (74000, 'Site', 0)")
        api.Executar("INSERT INTO Nacao (Codigo_Nacao, Descr_Nacao) VALUES ('NA740', 'Nacao 74000')")
        api.Executar("INSERT INTO CadastroUF (Desc_uf, Nome_uf, CodNacao_uf, AtInat_uf) VALUES ('Z74', 'Estado 74000', 'NA740', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt) VALUES (74000, 'Eva Reis', 0, '2024-05-02', 'ANA', 74000, '74000740083')")
        Dim resposta = api.Cliente.PostAsync("api/v1/Prospect/GravarProspect", New StringContent(JsonConvert.SerializeObject(New With {
            .prospect = New With {.numeroProspect = 74000, .nomeProspect = "Eva Reis", .naturezaJuridica = 0, .cpfCnpj = "74000740083", .canalComunicacao = 74000,
                .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA"},
            .prospectTelefones = {New With {.ddd = "62", .telefone = "32227400", .tipoTelefone = 0, .principal = True}},
            .prospectDoc = {New With {.numProspect = 74000, .tipoProspect = 1, .registro = "RG-74000-12345678901", .codigoNacao = "NA740", .UF = "Z74", .usuarioAlterou = "ANA",
                .dataValidade = "2030-12-31"}}}), Text.Encoding.UTF8, "application/json")).Result
        Dim texto = resposta.Content.ReadAsStringAsync().Result

        Assert.DoesNotContain("Nullable object must have a value.", texto)
        Assert.Equal("RG-74000-12345678901 NA740", CStr(api.Executar("SELECT Registro_ppd + ' ' + CodNacao_ppd FROM ProspectDoc WHERE NumPpt_ppd = 74000")))
    End Sub

    ''' <summary>
    ''' A prospect sent with a document list that holds an empty item (null) beside a document is not saved with its
    ''' documents dropped and answered as saved: the list's fill fails, as the other parts' fills of the request do.
    ''' </summary>
    <Fact>
    Public Sub ProspectComItemVazioNaListaDeDocumentosNaoEGravadoSemOsDocumentos()
        api.Permitir("CRPROSPECT")
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (42000, 'Site', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CPF_ppt) VALUES (42000, 'Ivo Paz', 0, '2024-05-02', 'ANA', 42000, '42000420028')")
        Dim resposta = api.Cliente.PostAsync("api/v1/Prospect/GravarProspect", New StringContent(JsonConvert.SerializeObject(New With {
            .prospect = New With {.numeroProspect = 42000, .nomeProspect = "Ivo Paz Lima", .naturezaJuridica = 0, .cpfCnpj = "42000420028", .canalComunicacao = 42000,
                .dataCadastro = "2024-05-02", .usuarioCadastro = "ANA"},
            .prospectTelefones = {New With {.ddd = "62", .telefone = "32224200", .tipoTelefone = 0, .principal = True}},
            .prospectDoc = New Object() {New With {.numProspect = 42000, .tipoProspect = 1, .registro = "RG-42000", .usuarioAlterou = "ANA"}, Nothing}}),
            Text.Encoding.UTF8, "application/json")).Result
        Dim texto = resposta.Content.ReadAsStringAsync().Result

        Assert.True(resposta.StatusCode <> Net.HttpStatusCode.OK, "answered as saved: " & texto)
        Assert.Equal("Ivo Paz", CStr(api.Executar("SELECT Nome_ppt FROM Prospect WHERE Num_ppt = 42000")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ProspectDoc WHERE NumPpt_ppd = 42000")))
    End Sub

    ''' <summary>A phone held by the prospect's own person, named in the request, is not taken for another prospect's (Nenhum, 0).</summary>
    <Fact>
    Public Sub TelefoneDaPropriaPessoaDoProspectNaoEDeOutroProspect()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (68010, 'Dono')")
        api.Executar("INSERT INTO PesTel (Pes_tel, Ddd_tel, Fone_tel, Tipo_tel, Principal_tel) VALUES (68010, '62', '36801000', 0, 1)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (68011, 'Dono', 0, '2024-05-02', 'ANA', 68010)")
        Dim telefones = "[{\""ProspectTel\"":[{\""DDD_ptl\"":\""System.String\"",\""Fone_ptl\"":\""System.String\"",\""Ramal_ptl\"":\""System.String\"",\""Tipo_ptl\"":\""System.String\""}]}]"

        Assert.Equal("0", api.Postar("Prospect/ValidarTelefoneProspect", "{""num_prosp"":68011,""d_d_d"":""62"",""telefone"":""36801000"",""cod_pes"":68010,""dsprosp_tel_json"":""" & telefones & """}"))
    End Sub

    ''' <summary>
    ''' The prospects offered as a prospect's dependents: natural persons (type 0) other than itself, not linked to it either
    ''' way; a legal person, its dependent and the one that has it as dependent are left out.
    ''' </summary>
    <Fact>
    Public Sub CandidatosADependenteDoProspect()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (27100, 'Dep2710 A', 0, '2024-05-02', 'ANA'), " &
            "(27101, 'Dep2710 B', 0, '2024-05-02', 'ANA'), (27102, 'Dep2710 C', 1, '2024-05-02', 'ANA'), (27103, 'Dep2710 D', 0, '2024-05-02', 'ANA'), (27104, 'Dep2710 E', 0, '2024-05-02', 'ANA')")
        api.Executar("INSERT INTO ProspectDependente (NumPpt_Pdep, NumPptDep_Pdep, NumGPar_Pdep) VALUES (27100, 27103, 3), (27104, 27100, 3)")

        Dim candidatos = CType(JArray.Parse(api.Postar("Prospect/ConsultarDendentesParaProspect", "{""cod_prospect"":27100}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"27101 Dep2710 B"}, candidatos.Select(Function(p) $"{p("Num_ppt")} {p("Nome_ppt")}").Where(Function(p) p.StartsWith("2710")))
    End Sub

    ''' <summary>A prospect read by its number together with its own phones, not another prospect's.</summary>
    <Fact>
    Public Sub ProspectETelefonesPeloCodigo()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (27110, 'Tel2711 A', 0, '2024-05-02', 'ANA'), (27111, 'Tel2711 B', 0, '2024-05-02', 'ANA')")
        api.Executar("INSERT INTO ProspectTel (NumProsp_ptl, Fone_ptl, DDD_ptl, Tipo_ptl, Principal_ptl) VALUES (27110, '32227110', '62', 0, 1), (27110, '32227111', '62', 1, 0), (27111, '32227112', '62', 0, 1)")

        Dim texto = api.Postar("Prospect/ConsultarProspectsTelefonePorCodigo", "{""num_prosp"":27110}")
        Dim tabelas = JArray.Parse(texto).SelectMany(Function(t) CType(t, JObject).Properties()).ToDictionary(Function(p) p.Name, Function(p) p.Value.Skip(1))
        Assert.Equal({"Tel2711 A"}, tabelas("Prospect").Select(Function(p) CStr(p("Nome_ppt"))))
        Assert.Equal({"32227110", "32227111"}, tabelas("ProspectTel").Select(Function(t) CStr(t("Fone_ptl"))).OrderBy(Function(f) f))
    End Sub

    ''' <summary>
    ''' Prospects searched by part of the name ("*" taken as "%") leaving out the prospect given (Restrito), and by part of the
    ''' CPF among the prospects whose number is like the one given (Somente).
    ''' </summary>
    <Fact>
    Public Sub ProspectsPorOpcaoDeNomeEDeCpf()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CPF_ppt) VALUES (27120, 'Opc2712 Ana', 0, '2024-05-02', 'ANA', '27120271200'), " &
            "(27121, 'Opc2712 Rui', 0, '2024-05-02', 'ANA', '27121271200'), (27122, 'Outro 27122', 0, '2024-05-02', 'ANA', '27122271200')")
        Dim consultar = Function(opcao As Integer, filtro As String, todos As Integer, codigo As String) CType(JArray.Parse(api.Postar("Prospect/ConsultarProspectPorOpcao",
            "{""enumopcons_prosp"":" & opcao & ",""conteudo_filtro"":""" & filtro & """,""enumopconstodos_prosp"":" & todos & ",""codigo_prospect"":""" & codigo & """}"))(0), JObject).
            Properties().First().Value.Skip(1).Select(Function(p) CStr(p("Num_ppt")))

        Assert.Equal({"27121"}, consultar(2, "Opc2712*", 1, "27120"))
        Assert.Equal({"27121"}, consultar(3, "2712127", 2, "2712%"))
    End Sub

    ''' <summary>The prospects of a responsible, not another responsible's.</summary>
    <Fact>
    Public Sub ProspectsDoResponsavel()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPesRespons_ppt) VALUES (27130, 'Resp2713 A', 0, '2024-05-02', 'ANA', 27135), " &
            "(27131, 'Resp2713 B', 0, '2024-05-02', 'ANA', 27136), (27132, 'Resp2713 C', 0, '2024-05-02', 'ANA', 27135)")

        Dim prospects = CType(JArray.Parse(api.Postar("Prospect/ConsultarProspectPorResponsavel", "{""cod_responsavel"":27135}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"27130", "27132"}, prospects.Select(Function(p) CStr(p("Num_ppt"))).OrderBy(Function(n) n))
    End Sub

    ''' <summary>A prospect's e-mail list (separated by ";") is valid when every address is, and not when one lacks its domain's ending.</summary>
    <Fact>
    Public Sub EmailDoProspectValidado()
        Dim valido = Function(email As String) CBool(api.Postar("Prospect/ValidaEmailProspect", "{""email_prospect"":""" & email & """}"))
        Assert.True(valido("ana.lima@exemplo.com.br; rui_27140@exemplo.com;"))
        Assert.False(valido("ana.lima@exemplo.com.br;rui@exemplo"))
    End Sub

    ''' <summary>
    ''' With CPF/CNPJ repeats refused (WNaoDuplicarCpfCnpj "Sim"), a prospect's CPF held by another prospect is OutroProspect
    ''' (1), one held by an active person other than the prospect's own is OutraPessoa (2), and the prospect's own or a free
    ''' one is Nenhum (0).
    ''' </summary>
    <Fact>
    Public Sub CpfDoProspectRepetidoEmOutroProspectOuPessoa()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CPF_ppt) VALUES (27140, 'Cpf2714 A', 0, '2024-05-02', 'ANA', '27140271401')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, AtInat_pes) VALUES (27145, 'Cpf2714 P', 0, '27145271451', 0)")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WNaoDuplicarCpfCnpj', 'Sim')")
        Try
            Dim validar = Function(prospect As Integer, cpf As String, pessoa As Integer) api.Postar("Prospect/ValidarCPFCNPJProspect",
                "{""num_prosp"":" & prospect & ",""cp_f"":""" & cpf & """,""cod_pes"":" & pessoa & "}")
            Assert.Equal("1", validar(27141, "27140271401", 0))
            Assert.Equal("0", validar(27140, "27140271401", 0))
            Assert.Equal("2", validar(27141, "27145271451", 27146))
            Assert.Equal("0", validar(27141, "27145271451", 27145))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WNaoDuplicarCpfCnpj'")
        End Try
    End Sub

    ''' <summary>A user's person code: its code when it has one, -1 when it has none, 0 for an unknown login.</summary>
    <Fact>
    Public Sub CodigoDaPessoaDoUsuario()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, CodPes_usr) VALUES ('U27150', 'Ana 27150', 0, 27150), ('U27151', 'Rui 27151', 0, NULL)")
        Dim codigo = Function(login As String) api.Postar("Prospect/RetornarCodPesUsuario", "{""login"":""" & login & """}")
        Assert.Equal({"27150", "-1", "0"}, {codigo("U27150"), codigo("U27151"), codigo("U27159")})
    End Sub

    ''' <summary>
    ''' The products offered for a prospect's interest: active ones with a unit in a work halted or financially ended
    ''' (status 1 or 3) in a neighbourhood of a city; one whose work has ended physically (2) and an inactive one are left out.
    ''' </summary>
    <Fact>
    Public Sub ProdutosParaInteresseDoProspect()
        UnidadesDeProduto(27160, "Prd2716 A", 0, "K2716", 1, {27160})
        UnidadesDeProduto(27161, "Prd2716 B", 0, "K2717", 2, {27160})
        UnidadesDeProduto(27162, "Prd2716 C", 1, "K2718", 3, {27160})

        Dim produtos = JArray.Parse(api.Postar("Prospect/ConsultarProspectProdutos", ""))(0)("PrdSrv").Skip(1)
        Assert.Equal({"27160 Prd2716 A"}, produtos.Select(Function(p) $"{p("NumProd_psc")} {p("Descricao_psc")}").Where(Function(p) p.StartsWith("2716")))
    End Sub

    ''' <summary>The products offered for a prospect's interest with the state, city and neighbourhood of each unit: one line a neighbourhood.</summary>
    <Fact>
    Public Sub ProdutosParaInteresseDoProspectComCidadeEBairro()
        UnidadesDeProduto(27170, "Prd2717 A", 0, "K2719", 3, {27170, 27171})

        Dim produtos = JArray.Parse(api.Postar("Prospect/ConsultarProspectProdutosUf", ""))(0)("PrdSrv").Skip(1)
        Assert.Equal({"27170 UF1 Cid 27170 27170 Brr 27170 1", "27170 UF1 Cid 27170 27171 Brr 27171 1"},
            produtos.Where(Function(p) CStr(p("NumProd_psc")) = "27170").Select(Function(p) $"{p("NumProd_psc")} {p("DescUF_cid")} {p("Desc_cid")} {p("Num_brr")} {p("Desc_brr")} {p("TipoContrato_udt")}").OrderBy(Function(p) p))
    End Sub

    ''' <summary>A product (in company 27160) with one sold unit in each neighbourhood given (of city 27170, UF1), in a work of the status given.</summary>
    Private Sub UnidadesDeProduto(produto As Integer, descricao As String, inativo As Integer, obra As String, status As Integer, bairros As Integer())
        api.Executar("INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid) SELECT 27170, 'Cid 27170', 'UF1' WHERE NOT EXISTS (SELECT 1 FROM Cidades WHERE Num_cid = 27170)")
        api.Executar($"INSERT INTO PrdSrv (NumProd_psc, Descricao_psc, AtInat_psc) VALUES ({produto}, '{descricao}', {inativo})")
        api.Executar($"INSERT INTO Obras (Cod_obr, Empresa_obr, Descr_obr, Status_obr) VALUES ('{obra}', 27160, 'Obra {obra}', {status})")
        For i = 0 To bairros.Length - 1
            Dim b = bairros(i)
            api.Executar($"INSERT INTO Bairro (Num_brr, NumCid_brr, Desc_brr) SELECT {b}, 27170, 'Brr {b}' WHERE NOT EXISTS (SELECT 1 FROM Bairro WHERE Num_brr = {b})")
            api.Executar($"INSERT INTO LogBairro (NumBrr_logBrr, NumLogr_logBrr) SELECT {b}, {b} WHERE NOT EXISTS (SELECT 1 FROM LogBairro WHERE NumBrr_logBrr = {b} AND NumLogr_logBrr = {b})")
            api.Executar($"INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid) VALUES (27160, {produto}, {i + 1}, '{obra}', 1)")
            api.Executar($"INSERT INTO UnidadeDetalhe (Empresa_udt, Prod_udt, NumPer_udt, TipoContrato_udt, NumBrrLogBrr_udt, NumLogrLogBrr_udt) VALUES (27160, {produto}, {i + 1}, 1, {b}, {b})")
        Next
    End Sub

    ''' <summary>
    ''' With a prospect's time without follow-up set (WTempoProspect 30 days), the responsible is taken off, and the open
    ''' history row closed today naming the pass, from a prospect in no relationship group assigned over 30 days ago (1), one
    ''' whose group's last follow-up is over 30 days old (2) and one whose group has no follow-up since an assignment over 30
    ''' days ago (3); one assigned 5 days ago and one followed up 2 days ago keep it.
    ''' </summary>
    <Fact>
    Public Sub ResponsavelRetiradoDosProspectsSemAcompanhamentoNoTempo()
        Dim recente = Date.Today.AddDays(-5).ToString("yyyy-MM-dd")
        Dim acompanhado = Date.Today.AddDays(-2).ToString("yyyy-MM-dd")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPesRespons_ppt) VALUES (27400, 'Ret2740 A', 0, '2024-01-02', 'ANA', 27401), " &
            "(27402, 'Ret2740 B', 0, '2024-01-02', 'ANA', 27401), (27403, 'Ret2740 C', 0, '2024-01-02', 'ANA', 27401), (27404, 'Ret2740 D', 0, '2024-01-02', 'ANA', 27401), (27405, 'Ret2740 E', 0, '2024-01-02', 'ANA', 27401)")
        api.Executar("INSERT INTO ProspectHistoricoRespons (NumProsp_phr, Num_phr, CodPesRespons_phr, DataCad_phr, UsrCad_phr) VALUES (27400, 1, 27401, '2024-01-02', 'ANA'), " &
            $"(27402, 1, 27401, '{recente}', 'ANA'), (27403, 1, 27401, '2024-01-02', 'ANA'), (27404, 1, 27401, '2024-01-02', 'ANA'), (27405, 1, 27401, '2024-01-02', 'ANA')")
        api.Executar("INSERT INTO ProspectGrupoRelacionamento (NumProsp_pgr, NumGrlc_pgr, Num_pgr, DataCad_pgr) VALUES (27403, 27400, 1, '2024-01-02'), (27404, 27400, 1, '2024-01-02'), (27405, 27400, 1, '2024-01-02')")
        api.Executar("INSERT INTO ProspectAcomp (NumProsp_ppa, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_ppa, Obs_ppa, DataCad_ppa, DataAcomp_ppa) VALUES " &
            $"(27403, 27400, 1, 1, 1, 'Ligou', '2024-01-10', '2024-01-10'), (27405, 27400, 1, 1, 1, 'Ligou', '{acompanhado}', '{acompanhado}')")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WTempoProspect', '30')")
        Try
            api.Postar("Prospect/GerenciarRetiradaResponsTempo", "{""usr_cad"":""ana""}")
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WTempoProspect'")
        End Try

        Dim situacao = Function(prospect As Integer) api.Executar($"SELECT ISNULL(CAST(CodPesRespons_ppt AS VARCHAR), '-') FROM Prospect WHERE Num_ppt = {prospect}") & " " &
            api.Executar($"SELECT ISNULL(RIGHT(Obs_phr, 3), 'aberto') FROM ProspectHistoricoRespons WHERE NumProsp_phr = {prospect} AND Num_phr = 1 AND (DataFim_phr IS NULL OR DataFim_phr = '{Date.Today:yyyy-MM-dd}')")
        Assert.Equal({"- (1)", "27401 aberto", "- (2)", "- (3)", "27401 aberto"}, {27400, 27402, 27403, 27404, 27405}.Select(situacao))
    End Sub

    ''' <summary>
    ''' The prospects searched by a part of the CPF/CNPJ take the user's * as the wildcard, as the search by name does: "6703*11"
    ''' finds the prospect whose CPF holds 6703 and, after it, 11; another prospect's CPF is left out.
    ''' </summary>
    <Fact>
    Public Sub ProspectsPorParteDoCpfComAsterisco()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CPF_ppt) VALUES " &
                     "(6703, 'Prospect 6703', 0, '2024-05-02', 'ANA', '67030000011'), (6704, 'Prospect 6704', 0, '2024-05-02', 'ANA', '67040000011')")

        Dim prospects = JArray.Parse(api.Postar("Prospect/ConsultarProspectPorOpcao", "{""enumopcons_prosp"":3,""conteudo_filtro"":""6703*11"",""enumopconstodos_prosp"":0,""codigo_prospect"":""-99""}"))(0)("Prospect").Skip(1)
        Assert.Equal({"6703"}, prospects.Select(Function(p) CStr(p("Num_ppt"))))
    End Sub

    ''' <summary>
    ''' A relationship group saved for a prospect (GerenciarGravacaoGrupoRelacionamentoDoProspect, number 0: a new one) gets number 1 and one open
    ''' relationship for each relationship of its group type, planned that many days ahead; ConsultarGrupoDeRelacionamentoDoProspect reads it with the
    ''' group's name, ConsultarGrupoDeRelacionamentoSemEmpresaObra lists it among those in progress. Saved again with an end date, it is listed
    ''' among the closed ones and ConsultarAgrupRelacionamentoDoProspectSemDataFim finds none of its relationships left open.
    ''' </summary>
    <Fact>
    Public Sub GrupoDeRelacionamentoGravadoEDepoisEncerrado()
        api.Executar("INSERT INTO GrupoRelacionamento (Num_grlc, Descr_grlc) VALUES (24300, 'Compra 24300')")
        api.Executar("INSERT INTO Relacionamento (Num_rlc, Descr_rlc, Tempo_rlc) VALUES (24300, 'Visita 24300', 5), (24301, 'Proposta 24301', 10)")
        api.Executar("INSERT INTO AgrupRelacionamento (NumGrlc_agr, NumRlc_agr) VALUES (24300, 24300), (24300, 24301)")
        Dim gravar = Function(numero As Integer, fim As String) api.Postar("Prospect/GerenciarGravacaoGrupoRelacionamentoDoProspect",
            $"{{""intnumgrupo_relac"":[24300],""numgruporelac_prosp"":{numero},""num_prospect"":24300,{fim}""empresa"":0,""obra"":"""",""usr_logado"":""ana""}}")
        Dim grupos = Function(visao As Integer) String.Join("|", JArray.Parse(api.Postar("Prospect/ConsultarGrupoDeRelacionamentoSemEmpresaObra",
            $"{{""num_prosp"":24300,""todos"":false,""enum_visao"":{visao}}}"))(0).First.First.Skip(1).Select(Function(l) $"{l("Num_pgr")} {l("Descr_grlc")}"))

        gravar(0, "")
        Dim grupo = JArray.Parse(api.Postar("Prospect/ConsultarGrupoDeRelacionamentoDoProspect", "{""num_prospect"":24300,""num_grupo"":24300,""numgrupo_prospect"":1}"))(0)("ProspGrupoRel").Skip(1).Single()
        Assert.Equal("1 Compra 24300 ana", $"{grupo("Num_pgr")} {grupo("Descr_grlc")} {grupo("UsrCad_pgr")}")
        Dim abertos = JArray.Parse(api.Postar("Prospect/ConsultarAgrupRelacionamentoDoProspectSemDataFim", "{""num_prosp"":24300,""num_grlc"":24300,""num_pgr"":1}"))(0).First.First.Skip(1)
        Assert.Equal({"24300 5", "24301 10"}, abertos.Select(Function(l) $"{l("NumRlc_par")} {(CDate(l("DataPrev_par")) - Date.Today).Days}").OrderBy(Function(l) l))
        Assert.Equal("1 Compra 24300", grupos(0))

        gravar(1, """data_fim"":""2026-09-30"",")
        Assert.Equal("", grupos(0))
        Assert.Equal("1 Compra 24300", grupos(1))
        Assert.Empty(JArray.Parse(api.Postar("Prospect/ConsultarAgrupRelacionamentoDoProspectSemDataFim", "{""num_prosp"":24300,""num_grlc"":24300,""num_pgr"":1}"))(0).First.First.Skip(1))
    End Sub

    ''' <summary>
    ''' A stored follow-up saved again under its number (GravarAcompanhamentoDoProspect, number 1) is changed in place, its creator
    ''' and creation date kept; the relationship's other follow-up and the same number in the prospect's other group stay as they were.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoGravadoDeNovoEAlteradoNoLugar()
        api.Executar("INSERT INTO ProspectAcomp (NumProsp_ppa, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_ppa, Obs_ppa, UsrCad_ppa, DataCad_ppa, DataAcomp_ppa) VALUES " &
            "(25630, 25630, 1, 1, 1, 'Ligou', 'ANA', '2024-03-01', '2024-03-01'), (25630, 25630, 1, 1, 2, 'Visitou', 'ANA', '2024-03-02', '2024-03-02'), (25630, 25630, 2, 1, 1, 'Escreveu', 'ANA', '2024-03-03', '2024-03-03')")

        api.Postar("Prospect/GravarAcompanhamentoDoProspect", "{""num_acomp"":1,""num_pgr"":1,""num_grlc"":25630,""num_rlc"":1,""num_prosp"":25630,""usr_cad"":""ANA""," &
                   """data_cadastro"":""2024-03-01"",""data_acomp"":""2024-03-09"",""obs_acomp"":""Ligou de novo""}")

        Dim acompanhamento = Function(grupo As Integer, numero As Integer) CStr(api.Executar("SELECT Obs_ppa + ' ' + UsrCad_ppa + ' ' + CONVERT(VARCHAR(10), DataCad_ppa, 120) + ' ' + CONVERT(VARCHAR(10), DataAcomp_ppa, 120) " &
            "FROM ProspectAcomp WHERE NumProsp_ppa = 25630 AND NumGrlc_ppa = 25630 AND NumPgr_ppa = " & grupo & " AND NumRlc_ppa = 1 AND Num_ppa = " & numero))
        Assert.Equal("Ligou de novo ANA 2024-03-01 2024-03-09", acompanhamento(1, 1))
        Assert.Equal("Visitou ANA 2024-03-02 2024-03-02", acompanhamento(1, 2))
        Assert.Equal("Escreveu ANA 2024-03-03 2024-03-03", acompanhamento(2, 1))
        Assert.Equal(3, CInt(api.Executar("SELECT COUNT(*) FROM ProspectAcomp WHERE NumProsp_ppa = 25630")))
    End Sub

    ''' <summary>
    ''' Two follow-ups saved for one relationship of a prospect's group (GravarAcompanhamentoDoProspect, number 0: new ones) get numbers
    ''' 1 and 2: ConsultarAcompanhamentoPorChave reads the second by its key with its text and dates, and
    ''' ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento lists both, newest first, with the relationship's and the group's names.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentosGravadosLidosPelaChaveEPeloRelacionamento()
        api.Executar("INSERT INTO GrupoRelacionamento (Num_grlc, Descr_grlc) VALUES (24310, 'Compra 24310')")
        api.Executar("INSERT INTO Relacionamento (Num_rlc, Descr_rlc) VALUES (24310, 'Visita 24310')")
        Dim gravar = Sub(obs As String, dia As String) api.Postar("Prospect/GravarAcompanhamentoDoProspect", "{""num_acomp"":0,""num_pgr"":1,""num_grlc"":24310,""num_rlc"":24310,""num_prosp"":24310," &
            $"""usr_cad"":""ana"",""data_cadastro"":""{dia}"",""data_acomp"":""{dia}"",""obs_acomp"":""{obs}""}}")
        gravar("Ligou 24310", "2024-03-01")
        gravar("Visitou 24310", "2024-03-08")

        Dim chave = "{""num_prosp"":24310,""num_grlc"":24310,""num_pgr"":1,""num_rlc"":24310"
        Dim segundo = JArray.Parse(api.Postar("Prospect/ConsultarAcompanhamentoPorChave", chave & ",""num_acomp"":2}"))(0)("ProspectAcomp").Skip(1).Single()
        Assert.Equal("Visitou 24310 ana 2024-03-08", $"{segundo("Obs_ppa")} {segundo("UsrCad_ppa")} {CDate(segundo("DataAcomp_ppa")):yyyy-MM-dd}")
        Dim todos = JArray.Parse(api.Postar("Prospect/ConsultarTodosAcompanhamentosPorProspGrupoRelacionamento", chave & "}"))(0)("ProspectAcomp").Skip(1)
        Assert.Equal({"2 Visitou 24310 Visita 24310 Compra 24310", "1 Ligou 24310 Visita 24310 Compra 24310"},
                     todos.Select(Function(l) $"{l("Num_ppa")} {l("Obs_ppa")} {l("Descr_rlc")} {l("Descr_grlc")}"))
    End Sub

    ''' <summary>
    ''' A CPF (type 0) or CNPJ (type 1) is valid only when its check digits agree, masked or not: a CPF with its last digit changed is not.
    ''' An alphanumeric CNPJ (letters in its first 12 places, each worth its character code less that of "0") is valid with its digits, not with another.
    ''' </summary>
    <Fact>
    Public Sub CpfECnpjValidosSoComDigitosQueConferem()
        Dim valida = Function(documento As String, tipo As Integer) api.Postar("Prospect/ValidaCPF_CNPJ", "{""cpf_cnpj"":""" & documento & """,""tipo"":" & tipo & "}")
        Assert.Equal({"true", "false", "true"}, {valida("529.982.247-25", 0), valida("52998224724", 0), valida("11222333000181", 1)})
        Assert.Equal({"true", "false"}, {valida("12.ABC.345/01DE-35", 1), valida("12ABC34501DE34", 1)})
    End Sub

    ''' <summary>
    ''' A field the company made required for prospects (CampoObrigatorio, process 2) fails the custom validation of a prospect
    ''' that left it empty, named by its description; a prospect that filled it passes.
    ''' </summary>
    <Fact>
    Public Sub ValidacaoCustomizadaRecusaProspectSemCampoObrigatorio()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, Email_ppt) VALUES " &
                     "(29100, 'Construtora Ipê', 1, '2024-05-02', 'ANA', NULL), (29101, 'Construtora Jatobá', 1, '2024-05-02', 'ANA', 'obras29101@exemplo.com.br')")
        api.Executar("INSERT INTO CampoObrigatorio (Processo_CampoObrig, Tabela_CampoObrig, Campo_CampoObrig, DescricaoCampo_CampoObrig) VALUES (2, 'Prospect', 'Email_ppt', 'E-mail')")
        Try
            Dim validar = Function(numero As Integer) JObject.Parse(api.Postar("Prospect/GerenciarValidacoesCustomizadas", "{""codigo_prospect"":" & numero & "}"))
            Dim semEmail = validar(29100)
            Assert.Equal("False Dados do prospect" & vbCrLf & "O campo 'E-mail' deve ser preenchido", $"{semEmail("Sucesso")} {semEmail("Mensagem")}")
            Assert.True(CBool(validar(29101)("Sucesso")))
        Finally
            api.Executar("DELETE FROM CampoObrigatorio WHERE Processo_CampoObrig = 2 AND Tabela_CampoObrig = 'Prospect' AND Campo_CampoObrig = 'Email_ppt'")
        End Try
    End Sub

    ''' <summary>The filtered list of a responsible's prospects keeps those whose name matches; another responsible's prospect of that name is left out.</summary>
    <Fact>
    Public Sub ProspectsFiltradosPeloResponsavelEPeloNome()
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (29110, 'Feira 29110', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CodPesRespons_ppt) VALUES " &
                     "(29111, 'Ana Lopes 29110', 0, '2024-05-02', 'ANA', 29110, 29120), (29112, 'Bia Lopes 29110', 0, '2024-05-02', 'ANA', 29110, 29121), " &
                     "(29113, 'Caio Reis 29110', 0, '2024-05-02', 'ANA', 29110, 29120)")
        Dim linhas = JArray.Parse(api.Postar("Prospect/ConsultarProspectComFiltro", "{""numeroOpcao"":0,""numeroVisao"":2,""prospectSemResponsavel"":false," &
            """codigoResponsavel"":""29120"",""nomePessoa"":""%Lopes 29110%""}"))(0)("Prospect").Skip(1)
        Assert.Equal({"29111 Ana Lopes 29110"}, linhas.Select(Function(l) $"{l("Num_ppt")} {l("Nome_ppt")}"))
    End Sub

    ''' <summary>The prospects open to a seller (option 3) are those without a responsible and the seller's own, not another seller's.</summary>
    <Fact>
    Public Sub TodosOsProspectsDoVendedorESemResponsavel()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPesRespons_ppt) VALUES " &
                     "(29130, 'Davi Souto', 0, '2024-05-02', 'ANA', NULL), (29132, 'Edu Souto', 0, '2024-05-02', 'ANA', 29131), (29133, 'Fabi Souto', 0, '2024-05-02', 'ANA', 29134)")
        Dim lista = JArray.Parse(api.Postar("Prospect/ConsultarTodosProspects", "{""enumOpcaoTodos"":3,""codigoVendedor"":29131}"))
        Assert.Equal({29130, 29132}, lista.Select(Function(p) CInt(p("numeroProspect"))).Where(Function(n) n >= 29130 AndAlso n <= 29134).OrderBy(Function(n) n))
    End Sub

    ''' <summary>An option of the list of all prospects other than 0 to 4 is refused naming that option, not a contract type.</summary>
    <Fact>
    Public Sub OpcaoInvalidaDeTodosOsProspectsRecusadaPelaOpcao()
        Dim resposta = api.Cliente.PostAsync("api/v1/Prospect/ConsultarTodosProspects",
            New StringContent("{""enumOpcaoTodos"":9}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("A opção de consulta dos prospects não é valida.", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' People found by phone, stored and asked with or without leading zeros: only those that are a prospect's person, or all when
    ''' the prospect check is off.
    ''' </summary>
    <Fact>
    Public Sub PessoasPorTelefoneSoAsDeProspectSalvoSemAValidacao()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (29140, 'Gil Paiva', 0, '52998224725'), (29141, 'Hugo Paiva', 0, NULL)")
        api.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel, Ddd_tel, Tipo_tel, Principal_tel) VALUES (29140, '32229140', '062', 0, 1), (29141, '32229140', '62', 0, 1)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (29140, 'Gil Paiva', 0, '2024-05-02', 'ANA', 29140)")
        Dim pessoas = Function(valida As String) JArray.Parse(api.Postar("Prospect/ConsultarPessoaPorTelefone", "{""d_d_d"":""62"",""telefone"":""032229140"",""valida_pessoa_prosp"":" & valida & "}"))(0)("Pessoas").Skip(1).Select(Function(p) CStr(p("Cod_pes")))
        Assert.Equal({"29140"}, pessoas("false"))
        Assert.Equal({"29140", "29141"}, pessoas("true"))
    End Sub

    ''' <summary>A person found by phone that two prospects hold is listed once, with or without the prospect check.</summary>
    <Fact>
    Public Sub PessoaPorTelefoneDeDoisProspectsVemUmaVez()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (40180, 'Lia Paiva', 0)")
        api.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel, Ddd_tel, Tipo_tel, Principal_tel) VALUES (40180, '32224018', '62', 0, 1)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, CodPes_ppt) VALUES (40180, 'Lia Paiva', 0, '2024-05-02', 'ANA', 40180), (40181, 'Lia P.', 0, '2024-05-02', 'ANA', 40180)")
        Dim pessoas = Function(valida As String) JArray.Parse(api.Postar("Prospect/ConsultarPessoaPorTelefone", "{""d_d_d"":""62"",""telefone"":""32224018"",""valida_pessoa_prosp"":" & valida & "}"))(0)("Pessoas").Skip(1).Select(Function(p) CStr(p("Cod_pes")))
        Assert.Equal({"40180"}, pessoas("false"))
        Assert.Equal({"40180"}, pessoas("true"))
    End Sub

    ''' <summary>A person read by code comes back with its phones and, for the prospect screen, its name; an unknown code has an empty name.</summary>
    <Fact>
    Public Sub PessoaLidaPeloCodigoComTelefonesENome()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (29142, 'Iara Paiva', 0)")
        api.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel, Ddd_tel, Tipo_tel, Principal_tel) VALUES (29142, '32229142', '62', 0, 1), (29142, '999929142', '62', 2, 0)")
        Dim dados = JArray.Parse(api.Postar("Prospect/ConsultarPessoasTelefonePorCodigo", "{""cod_pes"":29142}"))
        Assert.Equal({"Iara Paiva"}, dados(0)("Pessoas").Skip(1).Select(Function(p) CStr(p("Nome_pes"))))
        Assert.Equal({"32229142", "999929142"}, dados(1)("PesTel").Skip(1).Select(Function(t) CStr(t("Fone_tel"))).OrderBy(Function(t) t))
        Assert.Equal("""Iara Paiva""", api.Postar("Prospect/RetornarNomePessoa", "{""cod_pes"":29142}"))
        Assert.Equal("""""", api.Postar("Prospect/RetornarNomePessoa", "{""cod_pes"":29143}"))
    End Sub

    ''' <summary>
    ''' A hierarchy's members: a person's own place, or (sub-hierarchy) those directly under them; by level, the members of a position
    ''' under a superior, by name, another superior's left out.
    ''' </summary>
    <Fact>
    Public Sub IntegrantesDaHierarquiaPorPessoaEPorNivel()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (29150, 'Joana Gerente', 0), (29151, 'Tito Vendas', 0), (29152, 'Bruna Vendas', 0), (29153, 'Caio Vendas', 0)")
        api.Executar("INSERT INTO HierarquiaIntegrante (CodHrq_hqi, CodCargo_hqi, CodPes_hqi, CodPesSuper_hqi) VALUES (29150, 'GER', 29150, NULL), " &
                     "(29150, 'VEN', 29151, 29150), (29150, 'VEN', 29152, 29150), (29150, 'VEN', 29153, 29154)")
        Dim porPessoa = Function(pessoa As Integer, abaixo As String) JArray.Parse(api.Postar("Prospect/ConsultarHierarquiaIntegrantePorCodigoPes", "{""cod_pes"":" & pessoa & ",""sub_hierarquia"":" & abaixo & ",""cod_hrq"":29150}"))(0)("HierarquiaIntegrante").Skip(1).Select(Function(h) $"{h("CodPes_hqi")} {h("CodCargo_hqi")}").OrderBy(Function(h) h)
        Assert.Equal({"29150 GER"}, porPessoa(29150, "false"))
        Assert.Equal({"29151 VEN", "29152 VEN"}, porPessoa(29150, "true"))
        Dim nivel = JArray.Parse(api.Postar("Prospect/ConsultarHierarquiaIntegrantePorNivelEstrutura", "{""cod_hierarquia"":29150,""cod_cargo"":""VEN"",""codusuariopes_super"":29150}"))(0)("HierarquiaIntegrante").Skip(1)
        Assert.Equal({"Bruna Vendas", "Tito Vendas"}, nivel.Select(Function(h) CStr(h("Nome_pes"))))
    End Sub

    ''' <summary>The prospect's origins: the active communication channels only; the publicity vehicles of the status asked (inactive, or all).</summary>
    <Fact>
    Public Sub OrigensCanaisAtivosEVeiculosPeloStatus()
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (29160, 'Rádio 29160', 0), (29161, 'Jornal 29161', 1)")
        api.Executar("INSERT INTO Divulgacao (Cod_dvg, Descr_dvg, AtInat_dvg) VALUES (29162, 'Outdoor 29162', 0), (29163, 'Panfleto 29163', 1)")
        Dim canais = JArray.Parse(api.Postar("Prospect/ConsultarCanalDeComunicacao", "{}"))(0)("CanalDeComunicacao").Skip(1).Select(Function(c) CInt(c("Num_Ccm")))
        Assert.Equal({29160}, canais.Where(Function(c) c >= 29160 AndAlso c <= 29161))
        Dim veiculos = Function(status As Integer) JArray.Parse(api.Postar("Prospect/ConsultarVeiculoDeDivulgacao", "{""enumat_inat_divulg"":" & status & "}"))(0)("Divulgacao").Skip(1).Select(Function(v) CInt(v("Cod_dvg"))).Where(Function(v) v >= 29162 AndAlso v <= 29163)
        Assert.Equal({29163}, veiculos(1))
        Assert.Equal({29162, 29163}, veiculos(2))
    End Sub

    ''' <summary>The service locations are all listed, active and inactive, by number.</summary>
    <Fact>
    Public Sub LocaisDeAtendimentoTodosPeloNumero()
        api.Executar("INSERT INTO LocalAtendimento (Num_Lca, Descr_Lca, AtInat_Lca) VALUES (29165, 'Stand 29165', 1), (29164, 'Loja 29164', 0)")
        Dim locais = JArray.Parse(api.Postar("Prospect/ConsultarLocalAtendimento", "{}"))(0)("LocaisAtendimento").Skip(1).Select(Function(l) $"{l("Num_Lca")} {l("Descr_Lca")}")
        Assert.Equal({"29164 Loja 29164", "29165 Stand 29165"}, locais.Where(Function(l) l.StartsWith("2916")))
    End Sub

    ''' <summary>A prospect's candidate dependents are the other natural-person prospects not yet linked to it either way.</summary>
    <Fact>
    Public Sub CandidatosADependenteSaoProspectsFisicosSemVinculo()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt) VALUES (29170, 'Leo Dias', 0, '2024-05-02', 'ANA'), " &
                     "(29171, 'Mia Dias', 0, '2024-05-02', 'ANA'), (29172, 'Nei Dias', 0, '2024-05-02', 'ANA'), (29173, 'Dias Ltda', 1, '2024-05-02', 'ANA'), (29174, 'Olga Dias', 0, '2024-05-02', 'ANA')")
        api.Executar("INSERT INTO ProspectDependente (NumPpt_Pdep, NumPptDep_Pdep, NumGPar_Pdep) VALUES (29170, 29172, 3), (29174, 29170, 3)")
        Dim candidatos = JArray.Parse(api.Postar("Prospect/ConsultarDependentesParaProspect", "{""cod_prospect"":29170}"))(0)("Dependentes").Skip(1).Select(Function(p) CInt(p("Num_ppt")))
        Assert.Equal({29171}, candidatos.Where(Function(p) p >= 29170 AndAlso p <= 29174))
    End Sub

    ''' <summary>The follow-ups of a relationship by key: one by its number, or all (number 0), highest number first, with the relationship's and group's names.</summary>
    <Fact>
    Public Sub AcompanhamentosPelaChaveDoMaiorNumeroAoMenor()
        api.Executar("INSERT INTO GrupoRelacionamento (Num_grlc, Descr_grlc) VALUES (29180, 'Compra 29180')")
        api.Executar("INSERT INTO Relacionamento (Num_rlc, Descr_rlc) VALUES (29180, 'Visita 29180')")
        api.Executar("INSERT INTO ProspectAcomp (NumProsp_ppa, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_ppa, Obs_ppa, DataCad_ppa, DataAcomp_ppa) VALUES " &
                     "(29180, 29180, 1, 29180, 1, 'Ligou', '2024-03-01', '2024-03-09'), (29180, 29180, 1, 29180, 2, 'Visitou', '2024-03-05', '2024-03-05')")
        Dim acomp = Function(numero As Integer) JArray.Parse(api.Postar("Prospect/ConsultarAcompanhamentoPorChaveOrdenadoPorNumero", "{""num_prosp"":29180,""num_grlc"":29180,""num_pgr"":1,""num_rlc"":29180,""num_acomp"":" & numero & "}"))(0)("ProspectAcomp").Skip(1).Select(Function(a) $"{a("Num_ppa")} {a("Obs_ppa")} {a("Descr_rlc")} {a("Descr_grlc")}")
        Assert.Equal({"2 Visitou Visita 29180 Compra 29180", "1 Ligou Visita 29180 Compra 29180"}, acomp(0))
        Assert.Equal({"1 Ligou Visita 29180 Compra 29180"}, acomp(1))
    End Sub

    ''' <summary>The degrees of kinship are listed, as rows and as code and name.</summary>
    <Fact>
    Public Sub GrausDeParentescoListados()
        api.Executar("INSERT INTO GrauParentesco (Num_Gpar, Descricao_Gpar) SELECT 3, 'Filho' WHERE NOT EXISTS (SELECT 1 FROM GrauParentesco WHERE Num_Gpar = 3)")
        Dim filho = "3 " & CStr(api.Executar("SELECT Descricao_Gpar FROM GrauParentesco WHERE Num_Gpar = 3"))
        Assert.Contains(filho, JArray.Parse(api.Postar("Prospect/ConsultarGrauParentesco", "{}"))(0)("Dependentes").Skip(1).Select(Function(g) $"{g("Num_Gpar")} {g("Descricao_Gpar")}"))
        Assert.Contains(filho, JArray.Parse(api.Postar("Prospect/ListarGrauParentesco", "{}")).Select(Function(g) $"{g("Codigo")} {g("Nome")}"))
    End Sub

    ''' <summary>A degree of kinship read by its code answers its code and name; a code of 0 is not registered.</summary>
    <Fact>
    Public Sub GrauDeParentescoLidoPeloCodigo()
        api.Executar("INSERT INTO GrauParentesco (Num_Gpar, Descricao_Gpar) SELECT 3, 'Filho' WHERE NOT EXISTS (SELECT 1 FROM GrauParentesco WHERE Num_Gpar = 3)")
        Dim porCodigo = Function(codigo As Integer) JObject.Parse(api.Postar("Prospect/BuscarGrauParentescoPorCodigo", "{""Codigo"":" & codigo & "}"))
        Assert.Equal("3 " & CStr(api.Executar("SELECT Descricao_Gpar FROM GrauParentesco WHERE Num_Gpar = 3")), $"{porCodigo(3)("Codigo")} {porCodigo(3)("Nome")}")
        Assert.Equal(" Valor não cadastrado", $"{porCodigo(0)("Codigo")} {porCodigo(0)("Nome")}")
    End Sub

    ''' <summary>
    ''' A prospect's groups by work: the company and work pairs of the list it has groups on, once each (open groups only, or all);
    ''' the groups of one company and work, with their names.
    ''' </summary>
    <Fact>
    Public Sub GruposDeRelacionamentoPorEmpresaEObra()
        api.Executar("INSERT INTO GrupoRelacionamento (Num_grlc, Descr_grlc) VALUES (29190, 'Compra 29190'), (29191, 'Aluguel 29191'), (29192, 'Permuta 29192'), (29193, 'Compra 29193')")
        api.Executar("INSERT INTO ProspectGrupoRelacionamento (NumProsp_pgr, NumGrlc_pgr, Num_pgr, DataCad_pgr, DataFim_pgr, Empresa_pgr, Obra_pgr) VALUES " &
                     "(29190, 29190, 1, '2024-01-01', NULL, 29190, 'A2919'), (29190, 29191, 1, '2024-01-01', NULL, 29190, 'A2919'), " &
                     "(29190, 29192, 1, '2024-01-01', '2024-02-01', 29190, 'B2919'), (29190, 29193, 1, '2024-01-01', NULL, 29191, 'C2919')")
        Dim pares = Function(visao As Integer) JArray.Parse(api.Postar("Prospect/ConsultarGrupoDeRelacionamentoPorEmpresaObra", "{""empresa_obra"":""29190|A2919,29190|B2919"",""num_prosp"":29190,""enum_visao"":" & visao & "}"))(0)("ProspectGrupoRelacionamento").Skip(1).Select(Function(g) $"{g("Empresa_pgr")} {g("Obra_pgr")}")
        Assert.Equal({"29190 A2919"}, pares(0))
        Assert.Equal({"29190 A2919", "29190 B2919"}, pares(2))
        Dim grupos = JArray.Parse(api.Postar("Prospect/ConsultarGrupoDeRelacionamentoDeUmaEmpresaObra", "{""num_prosp"":29190,""empresa"":29190,""obra"":""A2919"",""enum_visao"":2}"))(0)("ProspectGrupoRelacionamento").Skip(1)
        Assert.Equal({"29190 Compra 29190", "29191 Aluguel 29191"}, grupos.Select(Function(g) $"{g("NumGrlc_pgr")} {g("Descr_grlc")}"))
    End Sub

    ''' <summary>The prospects of one responsible (Hierarquia) come back, only those of that responsible.</summary>
    <Fact>
    Public Sub ProspectsDoResponsavelSaoConsultados()
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (29610, 'Site', 0)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (29615, 'Rosa 29615'), (29616, 'Davi 29616')")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt, CodPesRespons_ppt) VALUES " &
                     "(29610, 'Ana 29610', 0, '2024-05-02', 'ANA', 29610, 29615), (29611, 'Rui 29611', 0, '2024-05-02', 'ANA', 29610, 29616)")
        Dim prospects = CType(JArray.Parse(api.Postar("Prospect/ConsultarProspect", "{""enum_opcao"":0,""codigo_prospect"":""29615"",""enum_visao"":2,""permissao"":false}"))(0), JObject)("Prospect").Skip(1)
        Assert.Equal({29610}, prospects.Select(Function(p) CInt(p("Num_ppt"))))
    End Sub

    ''' <summary>With addresses limited (WLimitaEndereco Sim), a prospect whose billing street, complement and number pass 40 characters is not migrated to a person, and the answer names the billing address.</summary>
    <Fact>
    Public Sub MigracaoRecusadaComEnderecoDeCobrancaAcimaDoLimite()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (15300, 'Rui 15300', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, CPF_ppt, DataCad_ppt, UsrCad_ppt) VALUES (15300, 'Lia 15300', 0, '52998224725', '2024-05-02', 'ANA')")
        api.Executar("INSERT INTO ProspectEndereco (NumPpt_pend, Tipo_pend, Endereco_pend, NumEnd_pend, Bairro_pend, Cidade_pend, UF_pend) VALUES " &
                     "(15300, 1, 'Avenida das Palmeiras Imperiais 15300', '1000', 'Centro', 'Goiania', 'GO')")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WLimitaEndereco', 'Sim')")
        Try
            Dim resposta = JObject.Parse(api.Postar("Prospect/MigrarProspectPessoa", "{""numeroProspect"":15300}"))
            Assert.Equal("-1 O campo 'Endereço + Complemento + Número' do Endereço de cobrança está com o tamanho acima do permitido: 40 | atual: 41." & vbCr,
                         $"{resposta("numeroPessoa")} {resposta("mensagemRetorno")}")
            Assert.Equal("", CStr(api.Executar("SELECT ISNULL(CAST(CodPes_ppt AS VARCHAR), '') FROM Prospect WHERE Num_ppt = 15300")))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WLimitaEndereco'")
        End Try
    End Sub

    ''' <summary>EnviarEmailInternoExternoComentAcomp mails a follow-up's note and comments to whoever registered it, from the account of the login given.</summary>
    <Fact>
    Public Sub ComentarioDoAcompanhamentoPorEmail()
        api.ContaDeEmail("com66")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr) VALUES ('cad66', 'Cadastro 66', 'cad66@example.com')")
        api.Executar("INSERT INTO ProspectAcomp (NumProsp_ppa, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_ppa, Obs_ppa, UsrCad_ppa, DataCad_ppa, DataAcomp_ppa) VALUES (66020, 66020, 1, 1, 1, 'Ligou 66020', 'cad66', '2024-03-01', '2024-03-01')")

        api.Postar("Prospect/EnviarEmailInternoExternoComentAcomp", "{""num_prosp"":66020,""num_grlc"":66020,""num_pgr"":1,""num_rlc"":1,""num_acomp"":1,""login"":""com66""}")
        api.AssertEmailExterno("cad66@example.com", "Ligou 66020")
    End Sub

    ''' <summary>
    ''' A batch whose first prospect lists as dependents a legal entity and then a natural person: the link to the legal
    ''' entity is not saved, the one listed after it is.
    ''' </summary>
    <Fact>
    Public Sub DependenteListadoDepoisDaPessoaJuridicaEImportado()
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (31170, 'Site 31170', 0)")
        api.Executar("INSERT INTO GrauParentesco (Num_Gpar, Descricao_Gpar) SELECT 3, 'Filho' WHERE NOT EXISTS (SELECT 1 FROM GrauParentesco WHERE Num_Gpar = 3)")
        Dim dependente = Function(numero As Integer) $"<DependenteImpInfo><NumPpt_Pdep>1</NumPpt_Pdep><NumPptDep_Pdep>{numero}</NumPptDep_Pdep><NumGPar_Pdep>3</NumGPar_Pdep></DependenteImpInfo>"
        Dim prospect = Function(numero As Integer, nome As String, tipo As Integer, dependentes As String) $"<ProspectImp><Prospect><Num_ppt>{numero}</Num_ppt><Nome_ppt>{nome}</Nome_ppt>" &
            $"<Tipo_ppt>{tipo}</Tipo_ppt><NumCcm_ppt>31170</NumCcm_ppt></Prospect><Telefones><ProspectTelImpInfo><Fone_ptl>3223117{numero}</Fone_ptl><DDD_ptl>62</DDD_ptl>" &
            $"<Tipo_ptl>0</Tipo_ptl><Principal_ptl>1</Principal_ptl></ProspectTelImpInfo></Telefones>{dependentes}</ProspectImp>"
        Dim xml = "<LoteProspect xmlns=""http://www.erp.example"">" & prospect(1, "Ana 31171", 0, "<Dependentes>" & dependente(2) & dependente(3) & "</Dependentes>") &
            prospect(2, "Firma 31172", 1, "") & prospect(3, "Caio 31173", 0, "") & "</LoteProspect>"

        Assert.Contains("<Sucesso>true</Sucesso>", api.Postar("Prospect/ImportarProspect", JsonConvert.SerializeObject(New With {xml})))
        Assert.Equal("1 Caio 31173", api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + ISNULL(MAX(d.Nome_ppt), '-') FROM ProspectDependente INNER JOIN Prospect a ON a.Num_ppt = NumPpt_Pdep " &
            "INNER JOIN Prospect d ON d.Num_ppt = NumPptDep_Pdep WHERE a.Nome_ppt = 'Ana 31171'"))
    End Sub
End Class
