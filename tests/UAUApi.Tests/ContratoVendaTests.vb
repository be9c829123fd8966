Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ContratoVendaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    Private Function Modelo(nome As String) As Integer
        api.Executar($"INSERT INTO ModeloContratoWeb (NomeDoc_mcw, UsrCad_mcw) VALUES ('{nome}', 'TESTES')")
        Return CInt(api.Executar($"SELECT Num_mcw FROM ModeloContratoWeb WHERE NomeDoc_mcw = '{nome}'"))
    End Function

    ''' <summary>The rows of the one table a route answers (its first element is the table's columns).</summary>
    Private Function Tabela(rota As String, corpo As String) As IEnumerable(Of JToken)
        Return CType(JArray.Parse(api.Postar("ContratoVenda/" & rota, corpo))(0).First, JProperty).Value.Skip(1)
    End Function

    Private Shared Function Rtf(texto As String) As String
        Return Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0 " & texto & "\par}"))
    End Function

    ''' <summary>The list of templates holds a template written to the table.</summary>
    <Fact>
    Public Sub ModelosListados()
        Dim num = Modelo("CV639 Lista")
        Dim linhas = Tabela("ConsultarModelosContrato", "{}")
        Assert.Contains(linhas, Function(l) CInt(l("Num_mcw")) = num AndAlso CStr(l("NomeDoc_mcw")) = "CV639 Lista")
    End Sub

    ''' <summary>The search by document name takes the caller's wildcard.</summary>
    <Fact>
    Public Sub ModelosPorNomeComCuringa()
        Modelo("CV639 Busca A")
        Modelo("CV639 Busca B")
        Modelo("CV639 Outro")
        Dim linhas = Tabela("ConsultarModelosContratoPorNomeDocumentoModeloContrato", "{""nome_documento"":""CV639 Busca%""}")
        Assert.Equal({"CV639 Busca A", "CV639 Busca B"}, linhas.Select(Function(l) CStr(l("NomeDoc_mcw"))).OrderBy(Function(n) n))
    End Sub

    ''' <summary>A template is written once; a second one with the same document name is not.</summary>
    <Fact>
    Public Sub ModeloGravadoUmaVezPorNome()
        Dim corpo = "{""info"":{""nomedoc_mcw"":""CV639 Unico"",""usrcad_mcw"":""TESTES"",""datacad_mcw"":""2026-05-01""}}"
        api.Postar("ContratoVenda/GravarModeloContrato", corpo)
        api.Postar("ContratoVenda/GravarModeloContrato", corpo)
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ModeloContratoWeb WHERE NomeDoc_mcw = 'CV639 Unico'")))
    End Sub

    ''' <summary>Updating a template renames it under its number.</summary>
    <Fact>
    Public Sub ModeloAtualizado()
        Dim num = Modelo("CV639 Antes")
        api.Postar("ContratoVenda/AtualizarModeloContratoWeb", $"{{""info"":{{""num_mcw"":{num},""nomedoc_mcw"":""CV639 Depois"",""usrcad_mcw"":""TESTES"",""datacad_mcw"":""2026-05-01""}}}}")
        Assert.Equal("CV639 Depois", CStr(api.Executar($"SELECT NomeDoc_mcw FROM ModeloContratoWeb WHERE Num_mcw = {num}")))
    End Sub

    ''' <summary>Deleting a template takes its work links and its message links with it.</summary>
    <Fact>
    Public Sub ModeloExcluidoComSeusVinculos()
        Dim num = Modelo("CV639 Excluir")
        api.Executar($"INSERT INTO ObraModeloContratoWeb (Empresa_omcw, Obra_omcw, NumMcw_omcw) VALUES (6391, 'CV631', {num})")
        api.Executar($"INSERT INTO ObraModContratoWebMensPes (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, TipoCli_ocmp, NumTexto_ocmp) VALUES (6391, 'CV631', {num}, 0, 1)")
        api.Executar($"INSERT INTO ObraModContratoWebMensProd (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, NumProd_ocmp, TipoDoc_ocmp, NumTexto_ocmp) VALUES (6391, 'CV631', {num}, 1, 0, 1)")
        api.Postar("ContratoVenda/ExcluirModeloContrato", $"{{""id_modelo"":{num}}}")
        Assert.Equal("0 0 0 0", api.Executar($"SELECT CAST((SELECT COUNT(*) FROM ModeloContratoWeb WHERE Num_mcw = {num}) AS VARCHAR) + ' ' + CAST((SELECT COUNT(*) FROM ObraModeloContratoWeb WHERE NumMcw_omcw = {num}) AS VARCHAR) + ' ' + " &
            $"CAST((SELECT COUNT(*) FROM ObraModContratoWebMensPes WHERE NumMcw_ocmp = {num}) AS VARCHAR) + ' ' + CAST((SELECT COUNT(*) FROM ObraModContratoWebMensProd WHERE NumMcw_ocmp = {num}) AS VARCHAR)"))
    End Sub

    ''' <summary>With a company and work, the links of that work go, with the template too only that template's link there.</summary>
    <Fact>
    Public Sub VinculosExcluidosPorObraOuPorModelo()
        Dim a = Modelo("CV639 Vinculo A")
        Dim b = Modelo("CV639 Vinculo B")
        api.Executar($"INSERT INTO ObraModeloContratoWeb (Empresa_omcw, Obra_omcw, NumMcw_omcw) VALUES (6391, 'CV632', {a}), (6391, 'CV632', {b}), (6391, 'CV633', {a}), (6391, 'CV633', {b})")
        api.Postar("ContratoVenda/ExcluirVinculosModeloContrato", "{""id_modelo"":0,""empresa"":6391,""obra"":""CV632""}")
        api.Postar("ContratoVenda/ExcluirVinculosModeloContrato", $"{{""id_modelo"":{a},""empresa"":6391,""obra"":""CV633""}}")
        Dim resto = api.Executar($"SELECT Obra_omcw + ' ' + CAST(NumMcw_omcw AS VARCHAR) FROM ObraModeloContratoWeb WHERE Obra_omcw IN ('CV632', 'CV633')")
        Assert.Equal($"CV633 {b}", resto)
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ObraModeloContratoWeb WHERE Obra_omcw IN ('CV632', 'CV633')")))
    End Sub

    ''' <summary>A work gets the template once, however often it is linked; not while the work holds message links of it.</summary>
    <Fact>
    Public Sub VinculoComObraUmaVezESemMensagens()
        Dim num = Modelo("CV639 Obra")
        Dim corpo = $"{{""info"":{{""empresa_omcw"":6391,""obra_omcw"":""CV634"",""nummcw_omcw"":{num},""usrcad_omcw"":""TESTES"",""datacad_omcw"":""2026-05-01""}}}}"
        api.Postar("ContratoVenda/CriarVinculoModeloContratoObra", corpo)
        api.Postar("ContratoVenda/CriarVinculoModeloContratoObra", corpo)
        Assert.Equal(1, CInt(api.Executar($"SELECT COUNT(*) FROM ObraModeloContratoWeb WHERE Obra_omcw = 'CV634' AND NumMcw_omcw = {num}")))

        api.Executar($"INSERT INTO ObraModContratoWebMensPes (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, TipoCli_ocmp, NumTexto_ocmp) VALUES (6391, 'CV635', {num}, 0, 1)")
        api.Postar("ContratoVenda/CriarVinculoModeloContratoObra", corpo.Replace("CV634", "CV635"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ObraModeloContratoWeb WHERE Obra_omcw = 'CV635'")))
    End Sub

    ''' <summary>Updating a work's link changes who registered it.</summary>
    <Fact>
    Public Sub VinculoComObraAtualizado()
        Dim num = Modelo("CV639 Atualiza")
        api.Executar($"INSERT INTO ObraModeloContratoWeb (Empresa_omcw, Obra_omcw, NumMcw_omcw, UsrCad_omcw) VALUES (6391, 'CV636', {num}, 'ANTES')")
        api.Postar("ContratoVenda/AtualizarVinculoModeloContratoObra", $"{{""info"":{{""empresa_omcw"":6391,""obra_omcw"":""CV636"",""nummcw_omcw"":{num},""usrcad_omcw"":""DEPOIS"",""datacad_omcw"":""2026-05-01""}}}}")
        Assert.Equal("DEPOIS", api.Executar($"SELECT UsrCad_omcw FROM ObraModeloContratoWeb WHERE Obra_omcw = 'CV636' AND NumMcw_omcw = {num}"))
    End Sub

    ''' <summary>With no list of works, the works with a linked template are those the given user may reach, with the template's name.</summary>
    <Fact>
    Public Sub ObrasComModeloVinculado()
        Dim num = Modelo("CV639 Vinculados")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (6391, 'CV637', 'Obra CV637'), (6391, 'CV638', 'Obra CV638')")
        api.Executar($"INSERT INTO ObraModeloContratoWeb (Empresa_omcw, Obra_omcw, NumMcw_omcw) VALUES (6391, 'CV637', {num}), (6391, 'CV638', {num})")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('cv639', 6391, 'CV637')")
        Dim linhas = Tabela("ConsultarModelosContratoVinculados", "{""empresa_obra"":"""",""usuario_logado"":""cv639""}")
        Assert.Equal({"CV637 CV639 Vinculados"}, linhas.Select(Function(l) $"{l("Cod_obr")} {l("NomeDoc_mcw")}"))
    End Sub

    ''' <summary>The works a template is linked to, with their description.</summary>
    <Fact>
    Public Sub ObrasDoModelo()
        Dim num = Modelo("CV639 Obras")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (6391, 'CV639', 'Obra CV639')")
        api.Executar($"INSERT INTO ObraModeloContratoWeb (Empresa_omcw, Obra_omcw, NumMcw_omcw) VALUES (6391, 'CV639', {num})")
        Dim linhas = Tabela("ConsultarModelosContratoObras", $"{{""modelo"":{num}}}")
        Assert.Equal({"CV639 Obra CV639"}, linhas.Select(Function(l) $"{l("Obra_omcw")} {l("Descr_obr")}"))
    End Sub

    ''' <summary>A work's person message links come with the text of their client kind.</summary>
    <Fact>
    Public Sub MensagensDePessoaDaObra()
        Dim num = Modelo("CV639 MensPes")
        api.Executar("INSERT INTO ConfigMensPes (NumTexto_cmp, TipoCli_cmp, FisJur_cmp, TextoCont_cmp) VALUES (6391, 2, 0, 'Texto do avalista CV639')")
        api.Executar($"INSERT INTO ObraModContratoWebMensPes (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, TipoCli_ocmp, NumTexto_ocmp) VALUES (6391, 'CV640', {num}, 2, 6391)")
        Dim linhas = Tabela("ConsultarMensagemPessoaObra", $"{{""empresa"":6391,""obra"":""CV640"",""modelo"":{num}}}")
        Assert.Equal({"2 Texto do avalista CV639"}, linhas.Select(Function(l) $"{l("TipoCli_ocmp")} {l("TextoCont_cmp")}"))
    End Sub

    ''' <summary>A work's product message links come with the company's text and the product's description.</summary>
    <Fact>
    Public Sub MensagensDeProdutoDaObra()
        Dim num = Modelo("CV639 MensProd")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (6391, 'Torre CV639')")
        api.Executar("INSERT INTO ConfigMensProd (Empresa_cmp, NumTexto_cmp, NumProd_cmp, TipoDoc_cmp, Personal_cmp, TextoCont_cmp) VALUES (6391, 1, 6391, 0, 1, 'Texto da torre CV639'), (6392, 1, 6391, 0, 1, 'Outra empresa')")
        api.Executar($"INSERT INTO ObraModContratoWebMensProd (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, NumProd_ocmp, TipoDoc_ocmp, NumTexto_ocmp) VALUES (6391, 'CV641', {num}, 6391, 0, 1)")
        Dim linhas = Tabela("ConsultarMensagemProdutoObra", $"{{""empresa"":6391,""obra"":""CV641"",""modelo"":{num}}}")
        Assert.Equal({"Torre CV639 Texto da torre CV639"}, linhas.Select(Function(l) $"{l("Descricao_psc")} {l("TextoCont_cmp")}"))
    End Sub

    ''' <summary>The person texts of the configuration.</summary>
    <Fact>
    Public Sub TextosDePessoa()
        api.Executar("INSERT INTO ConfigMensPes (NumTexto_cmp, TipoCli_cmp, FisJur_cmp, TextoCont_cmp) VALUES (6392, 6, 1, 'Texto do proprietario CV639')")
        Dim linhas = Tabela("ConsultarDadosConfigMengPessoa", "{}")
        Assert.Contains(linhas, Function(l) CInt(l("NumTexto_cmp")) = 6392 AndAlso CStr(l("TextoCont_cmp")) = "Texto do proprietario CV639")
    End Sub

    ''' <summary>The product texts of a company are the personalisation texts (Personal 1) of its contract documents (TipoDoc 0).</summary>
    <Fact>
    Public Sub TextosDeProdutoDaEmpresa()
        api.Executar("INSERT INTO ConfigMensProd (Empresa_cmp, NumTexto_cmp, NumProd_cmp, TipoDoc_cmp, Personal_cmp, TextoCont_cmp) VALUES (6393, 1, 1, 0, 1, 'Contrato'), (6393, 2, 1, 1, 1, 'Outro documento'), (6393, 3, 1, 0, 0, 'Sem personalizacao')")
        Dim linhas = Tabela("ConsultarDadosConfigMengProduto", "{""empresa"":6393}")
        Assert.Equal({"Contrato"}, linhas.Select(Function(l) CStr(l("TextoCont_cmp"))))
    End Sub

    ''' <summary>A person message link of a client kind replaces the one the kind had.</summary>
    <Fact>
    Public Sub MensagemDePessoaSubstituiADoTipo()
        Dim num = Modelo("CV639 VincPes")
        api.Executar($"INSERT INTO ObraModContratoWebMensPes (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, TipoCli_ocmp, NumTexto_ocmp) VALUES (6391, 'CV642', {num}, 0, 1), (6391, 'CV642', {num}, 1, 1)")
        api.Postar("ContratoVenda/CriarVinculoMensagemPessoaModeloContratoObra", $"{{""info"":{{""empresa_ocmp"":6391,""obra_ocmp"":""CV642"",""nummcw_ocmp"":{num},""tipocli_ocmp"":0,""numtexto_ocmp"":2,""usrcad_ocmp"":""TESTES"",""datacad_ocmp"":""2026-05-01""}}}}")
        Assert.Equal("2 2", api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(SUM(CASE WHEN TipoCli_ocmp = NumTexto_ocmp - 2 OR TipoCli_ocmp = NumTexto_ocmp THEN 1 ELSE 0 END) AS VARCHAR) FROM ObraModContratoWebMensPes WHERE Obra_ocmp = 'CV642'"))
    End Sub

    ''' <summary>A product message link replaces the ones the product had in that work's template.</summary>
    <Fact>
    Public Sub MensagemDeProdutoSubstituiADoProduto()
        Dim num = Modelo("CV639 VincProd")
        api.Executar($"INSERT INTO ObraModContratoWebMensProd (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, NumProd_ocmp, TipoDoc_ocmp, NumTexto_ocmp) VALUES (6391, 'CV643', {num}, 1, 0, 1), (6391, 'CV643', {num}, 2, 0, 1)")
        api.Postar("ContratoVenda/CriarVinculoMensagemProdutoModeloContratoObra", $"{{""info"":{{""empresa_ocmp"":6391,""obra_ocmp"":""CV643"",""nummcw_ocmp"":{num},""numprod_ocmp"":1,""tipodoc_ocmp"":0,""numtexto_ocmp"":5,""usrcad_ocmp"":""TESTES"",""datacad_ocmp"":""2026-05-01""}}}}")
        Assert.Equal("2 2", api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(SUM(CASE WHEN NumProd_ocmp = 1 AND NumTexto_ocmp = 5 OR NumProd_ocmp = 2 AND NumTexto_ocmp = 1 THEN 1 ELSE 0 END) AS VARCHAR) FROM ObraModContratoWebMensProd WHERE Obra_ocmp = 'CV643'"))
    End Sub

    ''' <summary>Deleting a person message link takes that text of that client kind only.</summary>
    <Fact>
    Public Sub MensagemDePessoaExcluida()
        Dim num = Modelo("CV639 ExclPes")
        api.Executar($"INSERT INTO ObraModContratoWebMensPes (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, TipoCli_ocmp, NumTexto_ocmp) VALUES (6391, 'CV644', {num}, 0, 1), (6391, 'CV644', {num}, 0, 2)")
        api.Postar("ContratoVenda/ExcluirVinculosModeloContratoMensagemPessoa", $"{{""empresa"":6391,""obra"":""CV644"",""contrato"":{num},""tipocli"":0,""mensagem"":1}}")
        Assert.Equal("1 2", api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(MAX(NumTexto_ocmp) AS VARCHAR) FROM ObraModContratoWebMensPes WHERE Obra_ocmp = 'CV644'"))
    End Sub

    ''' <summary>Deleting a product message link takes that text of that product and document only.</summary>
    <Fact>
    Public Sub MensagemDeProdutoExcluida()
        Dim num = Modelo("CV639 ExclProd")
        api.Executar($"INSERT INTO ObraModContratoWebMensProd (Empresa_ocmp, Obra_ocmp, NumMcw_ocmp, NumProd_ocmp, TipoDoc_ocmp, NumTexto_ocmp) VALUES (6391, 'CV645', {num}, 1, 0, 1), (6391, 'CV645', {num}, 1, 0, 2)")
        api.Postar("ContratoVenda/ExcluirVinculosModeloContratoMensagemProduto", $"{{""empresa"":6391,""obra"":""CV645"",""contrato"":{num},""produto"":1,""tipodocumento"":0,""mensagem"":2}}")
        Assert.Equal("1 1", api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(MAX(NumTexto_ocmp) AS VARCHAR) FROM ObraModContratoWebMensProd WHERE Obra_ocmp = 'CV645'"))
    End Sub

    ''' <summary>The templates a proposal of a work may take are those linked to the work.</summary>
    <Fact>
    Public Sub ModelosDaObraParaAProposta()
        Dim num = Modelo("CV639 Proposta")
        Modelo("CV639 Sem vinculo")
        api.Executar($"INSERT INTO ObraModeloContratoWeb (Empresa_omcw, Obra_omcw, NumMcw_omcw) VALUES (6391, 'CV646', {num})")
        Dim linhas = Tabela("ConsultarModelosContratoProposta", "{""empresa"":6391,""obra"":""CV646""}")
        Assert.Equal({"CV639 Proposta"}, linhas.Select(Function(l) CStr(l("NomeDoc_mcw"))))
    End Sub

    ''' <summary>The text of an RTF document, without its markup.</summary>
    <Fact>
    Public Sub TextoSemAsMarcasDoRtf()
        Dim texto = JToken.Parse(api.Postar("ContratoVenda/RetirarTagRTF", "{""texto"":""{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0 Arial;}}\\f0 Contrato {\\b CV639}\\par}""}"))
        Assert.Equal("Contrato CV639", CStr(texto).Trim())
    End Sub

    ''' <summary>A template not to be filled comes back as it was loaded, its markers in place.</summary>
    <Fact>
    Public Sub ModeloSemPreencherVoltaComOsMarcadores()
        Dim texto = CStr(JToken.Parse(api.Postar("ContratoVenda/PreencherContratoVenda", $"{{""stream_rtf"":""{Rtf("Comprador $#NOME_TITULAR#$")}"",""preencher_documento"":false,""empresa"":6391,""obra"":""CV647"",""num_proposta"":63901,""preenche_vazio"":false,""num_contrato"":0}}")))
        Assert.Contains("Comprador $#NOME_TITULAR#$", texto)
    End Sub

    ''' <summary>
    ''' A proposal held by a person and a company lists both holders, the person by name and the company by its
    ''' corporate name, each once, and the marker is cleared after the last.
    ''' </summary>
    <Fact>
    Public Sub TitularesPessoaEEmpresaListados()
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp, Cidade_emp) VALUES (6391, 'Incorporadora CV639', 'Goiania')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (6391, 'CV648', 'Obra CV648')",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (63901, 'Ana CV639', 0), (63902, 'Construtora CV639', 1)",
            "INSERT INTO Prospect (Num_ppt, Nome_ppt, CodPes_ppt) VALUES (63901, 'Ana CV639', 63901), (63902, 'Construtora CV639', 63902)",
            "INSERT INTO PropostaVenda (NumProp_pven, Empresa_pven, Obra_pven, NumPptCliente_pven, DataProposta_pven, ValorTot_pven, Multa_pven, Juros_pven, CarenciaAtraso_pven, GerarResiduo_pven, ReajusteAnual_pven, RetroagirIdx_pven, " &
                "Acrescimo_pven, Desconto_pven, ZerarCorrecaoNegativa_pven, JuroAtrasoMensal_pven, CorrecaoCrescente_pven, CorrecaoAtrasoPerson_pven) VALUES (63901, 6391, 'CV648', 63901, '2026-05-01', 300000, 2, 1, 0, 0, 1, 0, 0, 0, 0, 0, 0, 0)",
            "INSERT INTO PropostaClientes (NumProp_pcli, NumPptCliente_pcli, Tipo_Pcli, PorcTitular_Pcli) VALUES (63901, 63901, 0, 50), (63901, 63902, 0, 50)"}
            api.Executar(comando)
        Next

        Dim documento = CStr(JToken.Parse(api.Postar("ContratoVenda/PreencherContratoVenda", $"{{""stream_rtf"":""{Rtf("Compradores: $#NOME_TITULAR#$")}"",""preencher_documento"":true,""empresa"":6391,""obra"":""CV648"",""num_proposta"":63901,""preenche_vazio"":true,""num_contrato"":0}}")))
        Assert.Equal({1, 1, 0}, {"Ana CV639", "Construtora CV639", "NOME_TITULAR"}.Select(Function(n) (documento.Length - documento.Replace(n, "").Length) \ n.Length))
    End Sub
End Class
