Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class InadimplenciaRecuperacaoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A concluded recovery numbered above every recovery of this class, put in by whichever test runs first: a recovery
    ''' opened under the highest number plus one then falls past them, whatever the order the tests run in.
    ''' </summary>
    Private Const RecuperacaoMaisAlta = "INSERT INTO InadimpRecup (Num_iep, Empresa_iep, Obra_iep, NumVend_iep, NumParc_iep, TipoPrc_iep, NumParcGer_iep, DataCad_iep, UsrCad_iep, Status_iep) " &
        "SELECT 10019, 10000, 'R1001', 10019, 1, 'P', 1, '2024-01-01', '', 1 WHERE NOT EXISTS (SELECT 1 FROM InadimpRecup WHERE Num_iep = 10019)"

    ''' <summary>
    ''' A sale overdue past an active stage's days opens a recovery under the next number, from its most overdue installment.
    ''' </summary>
    <Fact>
    Public Sub VendaEmAtrasoAbreRecuperacaoPelaParcelaMaisAtrasada()
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('TESTES', 2003, 'R2003')")
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES (2003, 30, 'Cobrança', 'Ligar ao cliente', '', '2024-01-01', 0)")
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, Valor_Prc) VALUES (1, 'P', 1, 2003, 'R2003', 2003, '2024-01-10', 1000), (2, 'P', 2, 2003, 'R2003', 2003, '2024-02-10', 1000)")

        Dim codigo = CInt(api.Postar("InadimplenciaRecuperacao/InseriParcelaInadimplente", "{""empresa"":2003,""obra"":""R2003"",""venda"":2003}"))

        Assert.True(codigo > 0)
        Assert.Equal(1, CInt(api.Executar($"SELECT NumParc_iep FROM InadimpRecup WHERE Num_iep = {codigo} AND Empresa_iep = 2003 AND Obra_iep = 'R2003' AND NumVend_iep = 2003")))
    End Sub

    ''' <summary>
    ''' A general stage saved with number 0 comes in under a new number, one saved with its number is changed; deleting
    ''' one that has observations is refused (HaObs), one with none is deleted (Excluiu).
    ''' </summary>
    <Fact>
    Public Sub EtapaGeralEGravadaAlteradaEExcluidaSemObservacoes()
        ' 10009 is the highest stage of this class, so the new stage (the highest number plus one) falls past all of them.
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES " &
                     "(10001, 10, 'Aviso', 'Enviar carta', '', '2024-01-01', 0), (10002, 20, 'Ligação', 'Ligar', '', '2024-01-01', 0), (10009, 40, 'Protesto', 'Protestar', '', '2024-01-01', 0)")
        api.Executar("INSERT INTO InadimpEtapaGeralObs (NumIeg_igo, Num_igo, Obs_igo, DataCad_igo, UsrCad_igo) VALUES (10002, 1, 'Horário comercial', '2024-01-01', '')")

        api.Postar("InadimplenciaRecuperacao/GravarEtapa", "{""numero_etapa"":0,""dias_atraso"":90,""titulo_etapa"":""Jurídico 10000"",""desc_etapa"":""Ação"",""ativo_inativo"":0}")
        api.Postar("InadimplenciaRecuperacao/GravarEtapa", "{""numero_etapa"":10001,""dias_atraso"":15,""titulo_etapa"":""Aviso"",""desc_etapa"":""Enviar e-mail"",""ativo_inativo"":1}")

        Assert.Equal(90, CInt(api.Executar("SELECT DiasAtraso_ieg FROM InadimpEtapaGeral WHERE TituloEtapa_ieg = 'Jurídico 10000' AND Num_ieg > 0")))
        Assert.Equal("15 Enviar e-mail", api.Executar("SELECT CAST(DiasAtraso_ieg AS VARCHAR(5)) + ' ' + Descr_ieg FROM InadimpEtapaGeral WHERE Num_ieg = 10001"))
        Assert.Equal("1", api.Postar("InadimplenciaRecuperacao/ExcluirEtapa", "{""numero_etapa"":10002}"))
        Assert.Equal("0", api.Postar("InadimplenciaRecuperacao/ExcluirEtapa", "{""numero_etapa"":10009}"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM InadimpEtapaGeral WHERE Num_ieg IN (10002, 10009)")))
    End Sub

    ''' <summary>A general stage's new observation takes the number after the stage's last; deleting it by its two-part key removes it.</summary>
    <Fact>
    Public Sub ObservacaoDaEtapaGeralRecebeProximoNumeroEEExcluida()
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES (10004, 10, 'Aviso', 'Carta', '', '2024-01-01', 0)")
        api.Executar("INSERT INTO InadimpEtapaGeralObs (NumIeg_igo, Num_igo, Obs_igo, DataCad_igo, UsrCad_igo) VALUES (10004, 1, 'Primeira', '2024-01-01', '')")

        api.Postar("InadimplenciaRecuperacao/GravarObservacaoEtapa", "{""numero_obs"":0,""numero_etapa"":10004,""obs_etapa"":""Segunda"",""data_cadastro"":""2024-02-01""}")
        Assert.Equal("Segunda", api.Executar("SELECT Obs_igo FROM InadimpEtapaGeralObs WHERE NumIeg_igo = 10004 AND Num_igo = 2"))

        Assert.Equal("true", api.Postar("InadimplenciaRecuperacao/ExcluirObservacaoEtapa", "{""num_igo"":1,""num_ieg_igo"":10004}"))
        Assert.Equal(2, CInt(api.Executar("SELECT SUM(Num_igo) FROM InadimpEtapaGeralObs WHERE NumIeg_igo = 10004")))
    End Sub

    ''' <summary>An active recovery is cancelled (status 2).</summary>
    <Fact>
    Public Sub RecuperacaoAtivaMudaDeStatus()
        api.Executar(RecuperacaoMaisAlta)
        api.Executar("INSERT INTO InadimpRecup (Num_iep, Empresa_iep, Obra_iep, NumVend_iep, NumParc_iep, TipoPrc_iep, NumParcGer_iep, DataCad_iep, UsrCad_iep, Status_iep) VALUES (10010, 10000, 'R1000', 10010, 1, 'P', 1, '2024-01-01', '', 0)")

        api.Postar("InadimplenciaRecuperacao/AlterarStatusRecuperacao", "{""codigo_recup"":10010,""status"":2}")
        Assert.Equal(2, CInt(api.Executar("SELECT Status_iep FROM InadimpRecup WHERE Num_iep = 10010")))
    End Sub

    ''' <summary>
    ''' A recovery's stage: saved new under the recovery's next number with the general stage's description, concluded,
    ''' given an observation that keeps it from being deleted, and deleted once that observation is.
    ''' </summary>
    <Fact>
    Public Sub EtapaDaRecuperacaoEGravadaConcluidaEExcluidaSemObservacoes()
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES (10005, 10, 'Aviso', 'Enviar carta', '', '2024-01-01', 0)")
        api.Executar(RecuperacaoMaisAlta)
        api.Executar("INSERT INTO InadimpRecup (Num_iep, Empresa_iep, Obra_iep, NumVend_iep, NumParc_iep, TipoPrc_iep, NumParcGer_iep, DataCad_iep, UsrCad_iep, Status_iep) VALUES (10011, 10000, 'R1000', 10011, 1, 'P', 1, '2024-01-01', '', 0)")

        Assert.Equal("1", api.Postar("InadimplenciaRecuperacao/GravarInadimpEtapa", "{""codigo_recup"":10011,""codigoetapa_recup"":0,""codigoetapa_geral"":10005," &
                                     """data_inicio"":""2024-03-01"",""ativo_inativo"":0,""usuario_responsavel"":""ANA"",""pendente"":0}"))
        Assert.Equal("Enviar carta ANA", api.Executar("SELECT Descr_ine + ' ' + UsrResp_ine FROM InadimpEtapa WHERE NumIep_ine = 10011 AND Num_ine = 1 AND NumIeg_ine = 10005"))

        api.Postar("InadimplenciaRecuperacao/ConcluirEtapaAtiva", "{""codigo_recup"":10011}")
        Assert.Equal(1, CInt(api.Executar("SELECT AtInat_ine FROM InadimpEtapa WHERE NumIep_ine = 10011 AND Num_ine = 1 AND DataFim_ine IS NOT NULL")))

        api.Postar("InadimplenciaRecuperacao/GravarObservacaoEtapaRecup", "{""codigo_recup"":10011,""codigoetapa_recup"":1,""codigoobsetapa_recup"":0,""observacao"":""Cliente avisado""}")
        Assert.Equal("Cliente avisado", api.Executar("SELECT Obs_ino FROM InadimpEtapaObs WHERE NumIep_ino = 10011 AND NumIne_ino = 1 AND Num_ino = 1"))
        Assert.Equal("false", api.Postar("InadimplenciaRecuperacao/ExcluirInadimpEtapa", "{""codigo_etapa"":1,""codigo_recup"":10011}"))

        Assert.Equal("true", api.Postar("InadimplenciaRecuperacao/ExcluirObservacaoEtapaRecup", "{""num_iep_ino"":10011,""num_ine_ino"":1,""num_ino"":1}"))
        Assert.Equal("true", api.Postar("InadimplenciaRecuperacao/ExcluirInadimpEtapa", "{""codigo_etapa"":1,""codigo_recup"":10011}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM InadimpEtapa WHERE NumIep_ine = 10011")))
    End Sub

    ''' <summary>The rows of the first table of a data set the API answered (the first row gives the column types).</summary>
    Private Shared Function Linhas(texto As String) As IEnumerable(Of JToken)
        Return CType(JArray.Parse(texto)(0), JObject).Properties().First().Value.Skip(1)
    End Function

    ''' <summary>
    ''' The general stages read by number and by state (active ones only), and their observations by stage, by key and all.
    ''' </summary>
    <Fact>
    Public Sub EtapasGeraisEObservacoesSaoConsultadas()
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES " &
                     "(10006, 10, 'Aviso 10006', 'Carta', '', '2024-01-01', 0), (10007, 20, 'Inativa 10007', 'Nada', '', '2024-01-01', 1)")
        api.Executar("INSERT INTO InadimpEtapaGeralObs (NumIeg_igo, Num_igo, Obs_igo, DataCad_igo, UsrCad_igo) VALUES (10006, 1, 'Primeira', '2024-01-01', ''), (10006, 2, 'Segunda', '2024-01-02', '')")

        Assert.Equal({"Aviso 10006"}, Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarEtapaPorCodigo", "{""codigo_etapa"":10006}")).Select(Function(l) CStr(l("TituloEtapa_ieg"))))
        Dim ativas = Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarEtapas", "{""ativo_inativo"":0}")).Select(Function(l) CInt(l("Num_ieg"))).ToList()
        Assert.Contains(10006, ativas)
        Assert.DoesNotContain(10007, ativas)

        Assert.Equal({"Primeira", "Segunda"}, Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarObservacoesPorEtapa", "{""cod_etapa"":10006}")).Select(Function(l) CStr(l("Obs_igo"))))
        Assert.Equal({"Segunda"}, Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarObservacaoEtapaPorChavePrimaria", "{""num_igo"":2,""num_ieg_igo"":10006}")).Select(Function(l) CStr(l("Obs_igo"))))
        Assert.Equal({"Primeira", "Segunda"}, Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarObservacoes", "")).Where(Function(l) CInt(l("NumIeg_igo")) = 10006).Select(Function(l) CStr(l("Obs_igo"))))
    End Sub

    ''' <summary>
    ''' A recovery's own reads: the recovery by code and status, one stage by key, all its stages, the active one, the grid
    ''' of active stages with their general stage's title, and its stages' observations (all and by stage).
    ''' </summary>
    <Fact>
    Public Sub RecuperacaoEtapasEObservacoesSaoConsultadas()
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES (10008, 10, 'Cobrança 10008', 'Ligar', '', '2024-01-01', 0)")
        api.Executar(RecuperacaoMaisAlta)
        api.Executar("INSERT INTO InadimpRecup (Num_iep, Empresa_iep, Obra_iep, NumVend_iep, NumParc_iep, TipoPrc_iep, NumParcGer_iep, DataCad_iep, UsrCad_iep, Status_iep) VALUES (10012, 10000, 'R1000', 10012, 1, 'P', 1, '2024-01-01', '', 0)")
        api.Executar("INSERT INTO InadimpEtapa (NumIep_ine, Num_ine, NumIeg_ine, DataInicio_ine, AtInat_ine, Descr_ine, Pendente_ine) VALUES (10012, 1, 10008, '2024-01-01', 1, 'Primeira', 0), (10012, 2, 10008, '2024-02-01', 0, 'Segunda', 0)")
        api.Executar("INSERT INTO InadimpEtapaObs (NumIep_ino, NumIne_ino, Num_ino, Obs_ino, DataCad_ino, UsrCad_ino) VALUES (10012, 1, 1, 'Avisado', '2024-01-02', ''), (10012, 2, 1, 'Ligado', '2024-02-02', '')")
        Dim consulta = Function(rota As String, corpo As String) Linhas(api.Postar("InadimplenciaRecuperacao/" & rota, corpo))

        Assert.Single(consulta("ConsultarRecuperacao", "{""codigo_recup"":10012,""status"":0}"))
        Assert.Empty(consulta("ConsultarRecuperacao", "{""codigo_recup"":10012,""status"":1}"))
        Assert.Equal({"Primeira"}, consulta("ConsultarInadimpEtapa", "{""codigo_etapa"":1,""codigo_recup"":10012}").Select(Function(l) CStr(l("Descr_ine"))))
        Assert.Equal({"Primeira", "Segunda"}, consulta("ConsultarInadimpEtapasPorRecuperacao", "{""codigo_recup"":10012}").Select(Function(l) CStr(l("Descr_ine"))))
        Assert.Equal({"Segunda"}, consulta("ConsultarInadimpEtapaAtivaPorRecuperacao", "{""codigo_recup"":10012}").Select(Function(l) CStr(l("Descr_ine"))))
        Assert.Equal({"Segunda Cobrança 10008"}, consulta("ConsultarGridInadimpEtapasPorRecuperacao", "{""codigo_recup"":10012,""ativo_inativo"":0}").Select(Function(l) $"{l("Descr_ine")} {l("TituloEtapa_ieg")}"))
        Assert.Equal({"Avisado", "Ligado"}, consulta("ConsultarObservacoesEtapaRecup", "{""codigo_recup"":10012}").Select(Function(l) CStr(l("Obs_ino"))))
        Assert.Equal({"Ligado"}, consulta("ConsultarObservacoesEtapaRecupPorEtapa", "{""codigo_etapa"":2,""codigo_recup"":10012}").Select(Function(l) CStr(l("Obs_ino"))))
    End Sub

    ''' <summary>
    ''' An active recovery whose installment is still in the receivables is valid; one whose installment is not is cancelled
    ''' (status 2) and answered as not valid.
    ''' </summary>
    <Fact>
    Public Sub RecuperacaoSemParcelaEmContasReceberECancelada()
        api.Executar(RecuperacaoMaisAlta)
        api.Executar("INSERT INTO InadimpRecup (Num_iep, Empresa_iep, Obra_iep, NumVend_iep, NumParc_iep, TipoPrc_iep, NumParcGer_iep, DataCad_iep, UsrCad_iep, Status_iep) VALUES " &
                     "(10013, 10000, 'R1000', 10013, 1, 'P', 1, '2024-01-01', '', 0), (10014, 10000, 'R1000', 10014, 1, 'P', 1, '2024-01-01', '', 0)")
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, Valor_Prc) VALUES (1, 'P', 1, 10000, 'R1000', 10013, '2024-01-10', 1000)")

        Assert.Equal("true", api.Postar("InadimplenciaRecuperacao/ValidarParcelaEmContasReceber", "{""codigo_recup"":10013}"))
        Assert.Equal("false", api.Postar("InadimplenciaRecuperacao/ValidarParcelaEmContasReceber", "{""codigo_recup"":10014}"))
        Assert.Equal(0, CInt(api.Executar("SELECT Status_iep FROM InadimpRecup WHERE Num_iep = 10013")))
        Assert.Equal(2, CInt(api.Executar("SELECT Status_iep FROM InadimpRecup WHERE Num_iep = 10014")))
    End Sub

    ''' <summary>
    ''' The general stages in use: the active ones and the inactive ones an active stage of a recovery of the works asked
    ''' for still uses; and the users responsible for active stages, by name.
    ''' </summary>
    <Fact>
    Public Sub EtapasEmUsoEResponsaveisSaoConsultados()
        api.Executar(RecuperacaoMaisAlta)
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U10016', 'Responsavel 10016')")
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES (10000, 5, 'Antiga 10000', 'Carta antiga', '', '2024-01-01', 1)")
        api.Executar("INSERT INTO InadimpRecup (Num_iep, Empresa_iep, Obra_iep, NumVend_iep, NumParc_iep, TipoPrc_iep, NumParcGer_iep, DataCad_iep, UsrCad_iep, Status_iep) VALUES (10015, 10000, 'R1000', 10015, 1, 'P', 1, '2024-01-01', '', 0)")
        api.Executar("INSERT INTO InadimpEtapa (NumIep_ine, Num_ine, NumIeg_ine, DataInicio_ine, AtInat_ine, UsrResp_ine, Descr_ine, Pendente_ine) VALUES (10015, 1, 10000, '2024-01-01', 0, 'U10016', 'Carta', 0)")

        Dim etapas = Linhas(api.Postar("InadimplenciaRecuperacao/EtapasGeraisAtivasEUtilizadas", "{""listaemp_obr"":""10000|R1000""}")).Select(Function(l) CInt(l("Num_ieg"))).ToList()
        Assert.Contains(10000, etapas)
        Assert.DoesNotContain(10007, etapas)

        Assert.Equal({"U10016"}, Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarResponsaveis", "{""nome_responsavel"":""Responsavel 10016""}")).Select(Function(l) CStr(l("Login_usr"))))
    End Sub

    ''' <summary>
    ''' ConsultarParcelaInadimplente answers a sale's most overdue installment with its days late. The recovery grid of the
    ''' works listed holds the recoveries not in the statuses left out, each told whether it has a pending or a current stage
    ''' (those with no active stage of the responsible asked for left out), and the login's overdue sales with no active recovery.
    ''' </summary>
    <Fact>
    Public Sub ParcelaInadimplenteEGradeDeRecuperacoes()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (19600, 'Empresa 19600')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (19600, 'IR19', 'Residencial 19600')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (19600, 'Devedor 19600'), (19601, 'Devedor 19601')")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('TESTES', 19600, 'IR19')")
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, Valor_Prc, Cliente_Prc) VALUES " &
            "(2, 'P', 2, 19600, 'IR19', 19600, '2024-02-10', 100, 19600), (1, 'P', 1, 19600, 'IR19', 19600, '2024-01-10', 100, 19600), (3, 'P', 3, 19600, 'IR19', 19600, '2099-01-10', 100, 19600), " &
            "(1, 'P', 1, 19600, 'IR19', 19601, '2024-03-10', 100, 19601), (1, 'P', 1, 19600, 'IR19', 19602, '2024-03-10', 100, 19601), " &
            "(2, 'P', 2, 19600, 'IR19', 42101, '2024-03-10', 100, 19601), (1, 'S', 3, 19600, 'IR19', 42101, '2024-03-10', 100, 19601)")
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES (19600, 10, 'Aviso 19600', 'Carta', '', '2024-01-01', 0)")
        api.Executar("INSERT INTO InadimpRecup (Num_iep, Empresa_iep, Obra_iep, NumVend_iep, NumParc_iep, TipoPrc_iep, NumParcGer_iep, DataCad_iep, UsrCad_iep, Status_iep) VALUES " &
            "(19600, 19600, 'IR19', 19600, 1, 'P', 1, '2024-03-01', '', 0), (19602, 19600, 'IR19', 19602, 1, 'P', 1, '2024-03-01', '', 2)")
        api.Executar("INSERT INTO InadimpEtapa (NumIep_ine, Num_ine, NumIeg_ine, AtInat_ine, UsrResp_ine, Pendente_ine) VALUES (19600, 1, 19600, 0, 'resp19', 1)")

        Dim parcela = Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarParcelaInadimplente", "{""empresa"":19600,""obra"":""IR19"",""venda"":19600}")).Single()
        Assert.Equal($"1 {(Date.Today - #2024-01-10#).Days}", $"{parcela("NumParc_Prc")} {parcela("DiasDeAtraso")}")
        Dim grade = Function(responsavel As String) String.Join("|", Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarGridRecuperacao", "{""listaemp_obr"":""19600|IR19"",""listade_status"":""2"",""usuario_responsavel"":""" & responsavel & """}")).
            Where(Function(l) CInt(l("Empresa_iep")) = 19600).Select(Function(l) $"{l("Num_iep")} {l("NumVend_iep")} {l("Nome_pes")} {l("Status_iep")} {l("PossuiPendente")} {l("PossuiEtapa")}"))
        Dim atrasadas = "|0 19601 Devedor 19601 3 FALSE FALSE|0 19602 Devedor 19601 3 FALSE FALSE|0 42101 Devedor 19601 3 FALSE FALSE"
        Assert.Equal("19600 19600 Devedor 19600 0 TRUE TRUE" & atrasadas, grade(""))
        Assert.Equal(atrasadas.Substring(1), grade("outro19"))

        ' Sale 42101's two most overdue installments fall on one day: the installment answered and opened is one of them
        ' (the lowest number, 1 of type S, general 3), not the lowest of each column (1, P, 2), which no row holds.
        Dim mesmoDia = Linhas(api.Postar("InadimplenciaRecuperacao/ConsultarParcelaInadimplente", "{""empresa"":19600,""obra"":""IR19"",""venda"":42101}")).Single()
        Assert.Equal("1 S 3", $"{mesmoDia("NumParc_Prc")} {mesmoDia("Tipo_Prc")} {mesmoDia("NumParcGer_Prc")}")
        Dim codigo = CInt(api.Postar("InadimplenciaRecuperacao/InseriParcelaInadimplente", "{""empresa"":19600,""obra"":""IR19"",""venda"":42101}"))
        Assert.Equal("1 S 3", CStr(api.Executar($"SELECT CAST(NumParc_iep AS VARCHAR(10)) + ' ' + TipoPrc_iep + ' ' + CAST(NumParcGer_iep AS VARCHAR(10)) FROM InadimpRecup WHERE Num_iep = {codigo} AND NumVend_iep = 42101")))
    End Sub

    ''' <summary>A general stage a recovery's stage is based on is not deleted (HaEtapa).</summary>
    <Fact>
    Public Sub EtapaGeralEmUsoNaRecuperacaoNaoEExcluida()
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES (31790, 10, 'Aviso', 'Carta', '', '2024-01-01', 1)")
        api.Executar("INSERT INTO InadimpEtapa (NumIep_ine, Num_ine, NumIeg_ine, DataInicio_ine, AtInat_ine, Descr_ine, Pendente_ine) VALUES (31790, 1, 31790, '2024-01-01', 0, 'Carta', 0)")

        Assert.Equal("2", api.Postar("InadimplenciaRecuperacao/ExcluirEtapa", "{""numero_etapa"":31790}"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM InadimpEtapaGeral WHERE Num_ieg = 31790")))
    End Sub

    ''' <summary>An overdue sale of a work the API's login has no access to opens no recovery: the answer is 0 and none is stored.</summary>
    <Fact>
    Public Sub VendaDeObraSemAcessoNaoAbreRecuperacao()
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, Valor_Prc) VALUES (1, 'P', 1, 31791, 'R3179', 31791, '2024-01-10', 1000)")

        Assert.Equal("0", api.Postar("InadimplenciaRecuperacao/InseriParcelaInadimplente", "{""empresa"":31791,""obra"":""R3179"",""venda"":31791}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM InadimpRecup WHERE Empresa_iep = 31791")))
    End Sub

    ''' <summary>
    ''' A recovery's stage saved again under its number is changed in place: finished (1) with the end date sent and the signed-in
    ''' user as the one who finished it, and the description sent in place of the general stage's.
    ''' </summary>
    <Fact>
    Public Sub EtapaDaRecuperacaoRegravadaEFinalizada()
        api.Executar("INSERT INTO InadimpEtapa (NumIep_ine, Num_ine, NumIeg_ine, DataInicio_ine, AtInat_ine, Descr_ine, Pendente_ine) VALUES (31920, 1, 31920, '2024-01-01', 0, 'Carta', 0)")

        Assert.Equal("1", api.Postar("InadimplenciaRecuperacao/GravarInadimpEtapa", "{""codigo_recup"":31920,""codigoetapa_recup"":1,""codigoetapa_geral"":31920,""descricao"":""Carta registrada""," &
                                     """data_inicio"":""2024-01-01"",""data_fim"":""2024-02-10"",""ativo_inativo"":1,""usuario_responsavel"":""ANA"",""pendente"":0}"))
        Assert.Equal("1 Carta registrada 2024-02-10 TESTES", CStr(api.Executar("SELECT CAST(AtInat_ine AS VARCHAR) + ' ' + Descr_ine + ' ' + CONVERT(VARCHAR(10), DataFim_ine, 120) + ' ' + UsrFinalizou_ine " &
                                     "FROM InadimpEtapa WHERE NumIep_ine = 31920 AND Num_ine = 1")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM InadimpEtapa WHERE NumIep_ine = 31920")))
    End Sub

    ''' <summary>A general stage's observation sent again under its number is changed in place; the stage's other observation is kept.</summary>
    <Fact>
    Public Sub ObservacaoDaEtapaGeralAlteradaPeloNumero()
        api.Executar("INSERT INTO InadimpEtapaGeralObs (NumIeg_igo, Num_igo, Obs_igo, DataCad_igo, UsrCad_igo) VALUES (29580, 1, 'Primeira', '2024-01-01', ''), (29580, 2, 'Segunda', '2024-01-01', '')")

        api.Postar("InadimplenciaRecuperacao/GravarObservacaoEtapa", "{""numero_obs"":1,""numero_etapa"":29580,""obs_etapa"":""Primeira revista"",""data_cadastro"":""2024-01-01""}")

        Assert.Equal("Primeira revista", api.Executar("SELECT Obs_igo FROM InadimpEtapaGeralObs WHERE NumIeg_igo = 29580 AND Num_igo = 1"))
        Assert.Equal("Segunda", api.Executar("SELECT Obs_igo FROM InadimpEtapaGeralObs WHERE NumIeg_igo = 29580 AND Num_igo = 2"))
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM InadimpEtapaGeralObs WHERE NumIeg_igo = 29580")))
    End Sub

    ''' <summary>A recovery stage's observation sent again under its number is changed in place; the stage's other observation and the other stage's are kept.</summary>
    <Fact>
    Public Sub ObservacaoDaEtapaDaRecuperacaoAlteradaPeloNumero()
        api.Executar("INSERT INTO InadimpEtapaObs (NumIep_ino, NumIne_ino, Num_ino, Obs_ino, DataCad_ino, UsrCad_ino) VALUES " &
                     "(29581, 1, 1, 'Primeira', '2024-01-01', ''), (29581, 1, 2, 'Segunda', '2024-01-01', ''), (29581, 2, 1, 'Outra etapa', '2024-01-01', '')")

        api.Postar("InadimplenciaRecuperacao/GravarObservacaoEtapaRecup", "{""codigo_recup"":29581,""codigoetapa_recup"":1,""codigoobsetapa_recup"":1,""observacao"":""Cliente avisado"",""data_cadastro"":""2024-01-01""}")

        Assert.Equal("Cliente avisado|Segunda|Outra etapa", String.Join("|", {"1 AND Num_ino = 1", "1 AND Num_ino = 2", "2 AND Num_ino = 1"}.
            Select(Function(w) CStr(api.Executar("SELECT Obs_ino FROM InadimpEtapaObs WHERE NumIep_ino = 29581 AND NumIne_ino = " & w)))))
        Assert.Equal(3, CInt(api.Executar("SELECT COUNT(*) FROM InadimpEtapaObs WHERE NumIep_ino = 29581")))
    End Sub
End Class
