Imports System.IO
Imports System.Text
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class AnexoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A base64 file attached to a person: 070's manager reaches 004's repositories through the injector, writes the
    ''' file in the configured folder and links it (ArquivoVinculado) with its history row.
    ''' </summary>
    <Fact>
    Public Sub ArquivoBase64EGravadoNaPastaEVinculadoComSeuHistorico()
        Dim pasta = api.PastaDeAnexos()
        api.Executar(VinculoPessoas)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7, 'Carla')")

        Dim conteudo = Convert.ToBase64String(Encoding.UTF8.GetBytes("contrato assinado"))
        api.Postar("Anexo/AnexarArquivosBase64Request", "{""empresa"":1,""usuario"":""ROOT"",""lista_arquivos"":[{""ConteudoArquivo"":""" & conteudo &
            """,""Identificador"":""PESSOAS 7"",""NomeArquivo"":""doc"",""Extension"":""txt"",""Origem"":1}]}")

        Dim arquivo = Path.Combine(pasta, "doc.txt")
        Assert.Equal("contrato assinado", File.ReadAllText(arquivo))
        Assert.Equal("/doc.txt", api.Executar("SELECT Caminho_arq FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 7' AND Empresa_arq = 1"))
        Assert.Equal(arquivo, api.Executar("SELECT Caminho_harq FROM HistoricoArquivoVinculado WHERE Identificador_harq = 'PESSOAS 7' AND Acao_harq = 0"))
    End Sub

    ''' <summary>
    ''' Each file of a request is checked on its own (070): one of an extension the attachments don't accept and an empty one
    ''' are refused with their reasons and neither written nor linked, while the valid one beside them is.
    ''' </summary>
    <Fact>
    Public Sub ArquivoDeExtensaoNaoAceitaOuVazioRecusadoEOValidoGravado()
        Dim pasta = api.PastaDeAnexos()
        api.Executar(VinculoPessoas)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (27010, 'Rui')")
        Dim item = Function(nome As String, extensao As String, conteudo As String) "{""ConteudoArquivo"":""" & Convert.ToBase64String(Encoding.UTF8.GetBytes(conteudo)) &
            """,""Identificador"":""PESSOAS 27010"",""NomeArquivo"":""" & nome & """,""Extension"":""" & extensao & """,""Origem"":1}"

        Dim resposta = api.Cliente.PostAsync("api/v1/Anexo/AnexarArquivosBase64Request", New StringContent("{""empresa"":1,""usuario"":""ROOT"",""lista_arquivos"":[" &
            item("ok27010", "txt", "ok") & "," & item("prog27010", "exe", "MZ") & "," & item("vazio27010", "pdf", "") & "]}", Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Dim motivos = JObject.Parse(resposta.Content.ReadAsStringAsync().Result).Value(Of String)("Descricao")
        Assert.Contains("A extensão do arquivo "".exe"" não pode ser vinculado ao registro", motivos)
        Assert.Contains("O arquivo não foi carregado (ConteudoArquivo)", motivos)
        Assert.Equal("/ok27010.txt", api.Executar("SELECT Caminho_arq FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 27010'"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 27010'")))
        Assert.Equal({"ok27010.txt"}, Directory.GetFiles(pasta, "*27010*").Select(Function(f) Path.GetFileName(f)))
    End Sub

    ''' <summary>
    ''' With the local attachments' maximum upload size set to 1 MB, a file of exactly 1 MB (1,048,576 bytes) is within the
    ''' maximum and is written and linked, while one byte more is refused as having exceeded the limit.
    ''' </summary>
    <Fact>
    Public Sub ArquivoDoTamanhoMaximoGravadoEUmByteAMaisRecusado()
        Dim pasta = api.PastaDeAnexos()
        api.Executar(VinculoPessoas)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (44500, 'Vera')")
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) VALUES ('Local', 'Anexo local 44500', '2024-01-01', 1)")
        api.Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) " &
            "SELECT Num_int, 'TamanhoMaximoUpload', '1', 1 FROM Integracao WHERE Descr_int = 'Anexo local 44500'")
        Dim item = Function(nome As String, tamanho As Integer) "{""ConteudoArquivo"":""" & Convert.ToBase64String(New Byte(tamanho - 1) {}) &
            """,""Identificador"":""PESSOAS 44500"",""NomeArquivo"":""" & nome & """,""Extension"":""txt"",""Origem"":1}"
        Try
            Dim resposta = api.Cliente.PostAsync("api/v1/Anexo/AnexarArquivosBase64Request", New StringContent("{""empresa"":1,""usuario"":""ROOT"",""lista_arquivos"":[" &
                item("max44500", 1048576) & "," & item("mais44500", 1048577) & "]}", Encoding.UTF8, "application/json")).Result
            Dim motivos = JObject.Parse(resposta.Content.ReadAsStringAsync().Result).Value(Of String)("Descricao")

            Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
            Assert.Contains("O tamanho do arquivo excedeu o limite permitido para novos uploads.", motivos)
            Assert.Equal("/max44500.txt", api.Executar("SELECT Caminho_arq FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 44500'"))
            Assert.Equal(1048576L, New FileInfo(Path.Combine(pasta, "max44500.txt")).Length)
            Assert.False(File.Exists(Path.Combine(pasta, "mais44500.txt")))
        Finally
            api.Executar("DELETE FROM IntegracaoConfig WHERE NumInt_intc IN (SELECT Num_int FROM Integracao WHERE Descr_int = 'Anexo local 44500')")
            api.Executar("DELETE FROM Integracao WHERE Descr_int = 'Anexo local 44500'")
        End Try
    End Sub

    ''' <summary>
    ''' Deleting the attachments of a key removes its linked files, answers how many were found and deleted, and clears the
    ''' files bit (4) of the record's attachment column, keeping the comment bit.
    ''' </summary>
    <Fact>
    Public Sub AnexosDaChaveExcluidos()
        api.Executar(VinculoPessoas)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Anexos_pes) VALUES (11130, 'Lia', 5)")
        api.Executar("INSERT INTO ArquivoVinculado (Identificador_arq, Empresa_arq, Caminho_arq, Origem_arq) VALUES ('PESSOAS 11130', 0, '\a11130.txt', 1), ('PESSOAS 11130', 0, '\b11130.txt', 1), ('PESSOAS 11131', 0, '\c11131.txt', 1)")

        Dim resposta = JObject.Parse(api.Postar("Anexo/ExcluirAnexos", "{""identificador"":""PESSOAS 11130"",""origem"":1}"))

        Assert.Equal("success 2 2", $"{resposta("status")} {resposta("encontrados")} {resposta("excluidos")}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 11130'")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 11131'")))
        Assert.Equal(1, CInt(api.Executar("SELECT Anexos_pes FROM Pessoas WHERE Cod_pes = 11130")))
    End Sub

    ''' <summary>
    ''' A public comment on a person is stored under the person's key with the user and text; a private one for a user who
    ''' doesn't exist is refused and not stored.
    ''' </summary>
    <Fact>
    Public Sub ComentarioDaPessoaGravadoEPrivadoDeUsuarioInexistenteRecusado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U16001', 'Dora')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (16001, 'Elisa')")
        Dim comentar = Function(tipo As Integer, privados As String) api.Cliente.PostAsync("api/v1/Anexo/GravarComentarioAnexo", New StringContent(
            "{""Chave"":""pessoa"",""Campos"":""16001"",""Usuario"":""U16001"",""Comentario"":""Visita " & tipo & """,""TipoComentario"":""" & tipo & """" & privados & "}",
            Encoding.UTF8, "application/json")).Result.StatusCode

        Assert.Equal(Net.HttpStatusCode.OK, comentar(0, ""))
        Assert.Equal("U16001 0 Visita 0", api.Executar("SELECT User_Com + ' ' + CAST(Tipo_Com AS VARCHAR) + ' ' + CAST(Comentario_Com AS NVARCHAR(20)) FROM Comentario WHERE NumDoc_Com = 'PESSOAS 16001'"))

        Assert.Equal(Net.HttpStatusCode.BadRequest, comentar(1, ",""UsuarioPrivado"":[{""Login_usr"":""N16001""}]"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Comentario WHERE NumDoc_Com = 'PESSOAS 16001'")))
    End Sub

    ''' <summary>A private comment for a user, sent with an empty list of groups beside it, is stored for that user.</summary>
    <Fact>
    Public Sub ComentarioPrivadoDeUsuarioComListaDeGruposVaziaGuardaOUsuario()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U25810', 'Dora')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (25810, 'Elisa')")

        api.Postar("Anexo/GravarComentarioAnexo", "{""Chave"":""pessoa"",""Campos"":""25810"",""Usuario"":""U25810"",""Comentario"":""Visita"",""TipoComentario"":""1""," &
            """UsuarioPrivado"":[{""Login_usr"":""U25810""}],""GrupoPrivado"":[]}")

        Assert.Equal("U25810", api.Executar("SELECT UsrLogin_Com FROM Comentario WHERE NumDoc_Com = 'PESSOAS 25810'"))
    End Sub

    ''' <summary>The attachment links of compositions and of people that the tests below use, put in by whichever runs first.</summary>
    Private Const VinculoComposicoes = "INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) " &
        "SELECT 'COMPOSICOES', 'Composicoes', 'Anexos_comp', '', 'Cod_comp' WHERE NOT EXISTS (SELECT 1 FROM AnexoChaveVinculo WHERE Constante_acv = 'COMPOSICOES')"
    Private Const VinculoPessoas = "INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) " &
        "SELECT 'PESSOAS', 'Pessoas', 'Anexos_pes', '', 'Cod_pes' WHERE NOT EXISTS (SELECT 1 FROM AnexoChaveVinculo WHERE Constante_acv = 'PESSOAS')"
    Private Const VinculoObras = "INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) " &
        "SELECT 'OBRAS60000', 'Obras', 'Anexos_obr', 'Empresa_obr', 'Cod_obr' WHERE NOT EXISTS (SELECT 1 FROM AnexoChaveVinculo WHERE Constante_acv = 'OBRAS60000')"

    ''' <summary>
    ''' Updating the links of a key marks the comment bit (1) on its record's attachment column while a comment of the key is
    ''' stored, and clears it once there is none.
    ''' </summary>
    <Fact>
    Public Sub VinculoDeComentarioMarcadoEDesmarcadoNoRegistro()
        api.Executar(VinculoComposicoes)
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Anexos_comp) VALUES ('C16003', 'Laje 16003', 'M2', 4)")
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Comentario_Com, Excluido_Com) VALUES ('COMPOSICOES C16003', 'ANA', '2024-05-02', 0, '', '', 'Ver', 0)")
        Dim atualizar = Sub() api.Postar("Anexo/AtualizarVinculos", "{""tipo_anexo"":1,""chave"":""COMPOSICOES C16003"",""separarchave_empresa"":false,""pode_executar"":true}")
        Dim anexos = Function() CInt(api.Executar("SELECT Anexos_comp FROM Composicoes WHERE Cod_comp = 'C16003'"))

        atualizar()
        Assert.Equal(5, anexos())

        api.Executar("DELETE FROM Comentario WHERE NumDoc_Com = 'COMPOSICOES C16003'")
        atualizar()
        Assert.Equal(4, anexos())
    End Sub

    ''' <summary>A key with a date column in braces ({Data_dob}) matches the date written day first: the comment bit is set on that day's diary only.</summary>
    <Fact>
    Public Sub VinculoDeChaveComDataMarcadoNoRegistroDoDia()
        api.Executar("INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) VALUES ('DIARIO70000', 'DiarioObra', 'Anexos_dob', '', 'Obra_dob-{Data_dob}')")
        api.Executar("INSERT INTO DiarioObra (Num_dob, Empresa_dob, Obra_dob, Data_dob, Anexos_dob) VALUES (70000, 32765, 'D7000', '2024-05-02', 0), (70001, 32765, 'D7000', '2024-05-03', 0)")
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Comentario_Com, Excluido_Com) VALUES ('DIARIO70000 D7000-02/05/2024', 'ANA', '2024-05-02', 0, '', '', 'Ver', 0)")

        api.Postar("Anexo/AtualizarVinculos", "{""tipo_anexo"":1,""chave"":""DIARIO70000 D7000-02/05/2024"",""separarchave_empresa"":false,""pode_executar"":true}")
        Assert.Equal(1, CInt(api.Executar("SELECT SUM(Anexos_dob * (Num_dob - 69999)) FROM DiarioObra WHERE Obra_dob = 'D7000'")))
    End Sub

    ''' <summary>Updating the links of a key in the company sent marks the comment bit on that company's record alone.</summary>
    <Fact>
    Public Sub VinculoDeComentarioMarcadoNoRegistroDaEmpresa()
        api.Executar(VinculoObras)
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Anexos_obr) VALUES (32759, 'H60B', 'B', 0), (32760, 'H60B', 'B', 0)")
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com, Excluido_Com) VALUES ('OBRAS60000 H60B', 'ANA', '2024-05-02', 0, '', '', 32759, 'Ver', 0)")

        api.Postar("Anexo/AtualizarVinculos", "{""tipo_anexo"":1,""chave"":""OBRAS60000 H60B"",""empresa"":""32759"",""separarchave_empresa"":false,""pode_executar"":true}")
        Assert.Equal(1, CInt(api.Executar("SELECT SUM(Anexos_obr * (Empresa_obr - 32758)) FROM Obras WHERE Cod_obr = 'H60B'")))
    End Sub

    ''' <summary>Updating the links of a key sent with its company at its end, to be split off, marks that company's record alone.</summary>
    <Fact>
    Public Sub VinculoDeChaveComEmpresaSeparadaMarcado()
        api.Executar(VinculoObras)
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Anexos_obr) VALUES (32759, 'H60D', 'D', 0), (32760, 'H60D', 'D', 0)")
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com, Excluido_Com) VALUES ('OBRAS60000 H60D', 'ANA', '2024-05-02', 0, '', '', 32759, 'Ver', 0)")

        api.Postar("Anexo/AtualizarVinculos", "{""tipo_anexo"":1,""chave"":""OBRAS60000 H60D-32759"",""separarchave_empresa"":true,""pode_executar"":true}")
        Assert.Equal(1, CInt(api.Executar("SELECT SUM(Anexos_obr * (Empresa_obr - 32758)) FROM Obras WHERE Cod_obr = 'H60D'")))
    End Sub

    ''' <summary>
    ''' The comments of a key that aren't deleted, narrowed to a company and a kind when given: listed with their text, and
    ''' counted.
    ''' </summary>
    <Fact>
    Public Sub ComentariosDaChaveFiltradosPorEmpresaETipo()
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com, Excluido_Com) VALUES " &
                     "('PESSOAS 16005', 'ANA', '2024-05-01', 0, '', '', 3, 'A', 0), ('PESSOAS 16005', 'ANA', '2024-05-02', 1, '', '', 3, 'B', 0), " &
                     "('PESSOAS 16005', 'ANA', '2024-05-03', 0, '', '', 4, 'C', 0), ('PESSOAS 16005', 'ANA', '2024-05-04', 0, '', '', 3, 'D', 1)")

        Dim lista = JArray.Parse(api.Postar("Anexo/ConsultarComentariosPorConstante", "{""constante"":""PESSOAS 16005"",""empresa"":""3"",""tipo_comentario"":0}"))
        Assert.Equal({"A ANA"}, lista.Select(Function(c) $"{c("Comentario")} {c("Usuario")}"))
        Assert.Equal("3", api.Postar("Anexo/QuantidadeComentariosPorConstante", "{""constante"":""PESSOAS 16005"",""empresa"":"""",""tipo_comentario"":-1}"))
    End Sub

    ''' <summary>With no kind sent, the comments of the key are listed whatever their kind.</summary>
    <Fact>
    Public Sub ComentariosDaChaveSemTipoInformadoSaoTodos()
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com, Excluido_Com) VALUES " &
                     "('PESSOAS 54500', 'ANA', '2024-05-01', 0, '', '', 3, 'A', 0), ('PESSOAS 54500', 'ANA', '2024-05-02', 1, '', '', 3, 'B', 0)")

        Dim lista = JArray.Parse(api.Postar("Anexo/ConsultarComentariosPorConstante", "{""constante"":""PESSOAS 54500"",""empresa"":""3""}"))
        Assert.Equal({"A", "B"}, lista.Select(Function(c) CStr(c("Comentario"))).OrderBy(Function(c) c))
    End Sub

    ''' <summary>A key is told to exist only when its record is stored in the table its constant is linked to.</summary>
    <Fact>
    Public Sub RegistroDaChaveExisteSoNaTabelaVinculada()
        api.Executar(VinculoComposicoes)
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp) VALUES ('C16006', 'Piso 16006', 'M2')")
        Dim existe = Function(chave As String) api.Postar("Anexo/VerificarExistenciaRegistro", "{""chave"":""" & chave & """,""separarchave_empresa"":false}")

        Assert.Equal({"true", "false"}, {existe("COMPOSICOES C16006"), existe("COMPOSICOES C16099")})
    End Sub

    ''' <summary>A key whose linked table has a company column is found in the company sent, and not in another.</summary>
    <Fact>
    Public Sub RegistroDaChaveExisteNaEmpresaInformada()
        api.Executar(VinculoObras)
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32759, 'H60A', 'A')")
        Dim existe = Function(empresa As String) api.Postar("Anexo/VerificarExistenciaRegistro", "{""chave"":""OBRAS60000 H60A"",""empresa"":""" & empresa & """,""separarchave_empresa"":false}")

        Assert.Equal({"true", "false"}, {existe("32759"), existe("32760")})
    End Sub

    ''' <summary>A key sent with its company at its end, to be split off, is found in that company's record, and not in another.</summary>
    <Fact>
    Public Sub RegistroDaChaveComEmpresaSeparadaExiste()
        api.Executar(VinculoObras)
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32759, 'H60C', 'C')")
        Dim existe = Function(chave As String) api.Postar("Anexo/VerificarExistenciaRegistro", "{""chave"":""" & chave & """,""separarchave_empresa"":true}")

        Assert.Equal({"true", "false"}, {existe("OBRAS60000 H60C-32759"), existe("OBRAS60000 H60C-32760")})
    End Sub

    ''' <summary>A base64 image is written in the attachment folder under its name and extension and linked to its key.</summary>
    <Fact>
    Public Sub ImagemBase64GravadaNaPastaEVinculada()
        Dim pasta = api.PastaDeAnexos()
        api.Executar(VinculoPessoas)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (18000, 'Fabio')")

        Assert.Equal("true", api.Postar("Anexo/AnexarBase64Imagem", "{""arquivo"":""" & Convert.ToBase64String(Encoding.UTF8.GetBytes("imagem")) &
            """,""nome"":""rosto18000"",""identificador"":""PESSOAS 18000"",""usuario"":""U18000"",""extensaoImagem"":""png"",""origem"":1}"))

        Assert.Equal("imagem", File.ReadAllText(Path.Combine(pasta, "rosto18000.png")))
        Assert.Equal("/rosto18000.png U18000", api.Executar("SELECT Caminho_arq + ' ' + UsrCad_arq FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 18000'"))
    End Sub

    ''' <summary>A base64 image whose key has a folder pattern of its linked field is written and linked in that field's folder.</summary>
    <Fact>
    Public Sub ImagemBase64GravadaNaPastaDaConfiguracaoDaChave()
        Dim pasta = api.PastaDeAnexos()
        api.Executar("INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) VALUES ('FOTOS17101', 'Pessoas', 'Anexos_pes', '', '[Cod_pes]')")
        api.Executar("INSERT INTO ArquivoCategoriaGrupos (Nome_acg) VALUES ('Grupo 17101')")
        api.Executar("INSERT INTO ArquivoVinculadoConfig (ChavePasta_avc, NumAcg_avc, Identificador_avc, OpcaoPasta_avc, OpcaoArquivo_avc) " &
            "SELECT '[[0]]{[1]}{{Cod_pes}}', Num_acg, 'FOTOS17101', 0, 0 FROM ArquivoCategoriaGrupos WHERE Nome_acg = 'Grupo 17101'")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (17101, 'Lia')")

        Assert.Equal("true", api.Postar("Anexo/AnexarBase64Imagem", "{""arquivo"":""" & Convert.ToBase64String(Encoding.UTF8.GetBytes("imagem")) &
            """,""nome"":""rosto17101"",""identificador"":""FOTOS17101 17101"",""usuario"":""U17101"",""extensaoImagem"":""png"",""origem"":1}"))

        Assert.Equal("imagem", File.ReadAllText(Path.Combine(pasta, "17101", "rosto17101.png")))
        Assert.Equal("/17101/rosto17101.png", api.Executar("SELECT Caminho_arq FROM ArquivoVinculado WHERE Identificador_arq = 'FOTOS17101 17101'"))
    End Sub

    ''' <summary>
    ''' A folder pattern whose linked field has a suffix and is followed by a typed folder is read back as two items: the file is
    ''' linked in the field's folder with its suffix and, below it, the typed folder.
    ''' </summary>
    <Fact>
    Public Sub PadraoDePastaComSufixoSeguidoDePastaDigitada()
        api.PastaDeAnexos()
        api.Executar("INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) VALUES ('FOTOS17102', 'Pessoas', 'Anexos_pes', '', '[Cod_pes]')")
        api.Executar("INSERT INTO ArquivoCategoriaGrupos (Nome_acg) VALUES ('Grupo 17102')")
        api.Executar("INSERT INTO ArquivoVinculadoConfig (ChavePasta_avc, NumAcg_avc, Identificador_avc, OpcaoPasta_avc, OpcaoArquivo_avc) " &
            "SELECT '[[0]]{[1]}{{Cod_pes}}x" & Path.DirectorySeparatorChar & "[[1]]{[0]}{{fotos}}', Num_acg, 'FOTOS17102', 0, 0 FROM ArquivoCategoriaGrupos WHERE Nome_acg = 'Grupo 17102'")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (17102, 'Rui')")

        Assert.Equal("true", api.Postar("Anexo/AnexarBase64Imagem", "{""arquivo"":""" & Convert.ToBase64String(Encoding.UTF8.GetBytes("imagem")) &
            """,""nome"":""rosto17102"",""identificador"":""FOTOS17102 17102"",""usuario"":""U17102"",""extensaoImagem"":""png"",""origem"":1}"))

        Assert.Equal("/17102x/fotos/rosto17102.png", api.Executar("SELECT Caminho_arq FROM ArquivoVinculado WHERE Identificador_arq = 'FOTOS17102 17102'"))
    End Sub

    ''' <summary>
    ''' The SQL commands sent, each ended by a semicolon, are run one after the other; the last one is run too when no
    ''' semicolon ends it, as in the script Anexo/AtualizarVinculos answers when it is not to run it.
    ''' </summary>
    <Fact>
    Public Sub ComandosSqlExecutadosEmOrdem()
        api.Postar("Anexo/ExecutarComandosSql", "{""comando"":""INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (18001, 'Gil'); UPDATE Pessoas SET Nome_pes = 'Gilda' WHERE Cod_pes = 18001;""}")

        Assert.Equal("Gilda", api.Executar("SELECT Nome_pes FROM Pessoas WHERE Cod_pes = 18001"))

        api.Executar(VinculoComposicoes)
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Anexos_comp) VALUES ('C40145', 'Laje 40145', 'M2', 4)")
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Comentario_Com, Excluido_Com) VALUES ('COMPOSICOES C40145', 'ANA', '2024-05-02', 0, '', '', 'Ver', 0)")
        Dim script = CStr(JToken.Parse(api.Postar("Anexo/AtualizarVinculos", "{""tipo_anexo"":1,""chave"":""COMPOSICOES C40145"",""separarchave_empresa"":false,""pode_executar"":false}")))
        Assert.False(script.EndsWith(";"), script)

        api.Postar("Anexo/ExecutarComandosSql", New JObject From {{"comando", script}}.ToString())
        Assert.Equal(5, CInt(api.Executar("SELECT Anexos_comp FROM Composicoes WHERE Cod_comp = 'C40145'")))
    End Sub

    ''' <summary>The linked files of a key are listed with their paths, and no other key's.</summary>
    <Fact>
    Public Sub ArquivosDoIdentificadorListados()
        api.Executar("INSERT INTO ArquivoVinculado (Identificador_arq, Empresa_arq, Caminho_arq, Origem_arq) VALUES ('PESSOAS 18002', 0, '\a18002.txt', 1), ('PESSOAS 18002', 0, '\b18002.txt', 1), ('PESSOAS 18003', 0, '\c18003.txt', 1)")

        Dim linhas = JArray.Parse(api.Postar("Anexo/ConsultarArquivoPorIdentificador", "{""identificador"":""PESSOAS 18002""}"))(0)("ArquivoVinculado").Skip(1)
        Assert.Equal({"\a18002.txt", "\b18002.txt"}, linhas.Select(Function(l) CStr(l("Caminho_arq"))).OrderBy(Function(c) c))
    End Sub

    ''' <summary>The occurrences asked for are the active ones when status 0 is asked, and not the inactive.</summary>
    <Fact>
    Public Sub OcorrenciasAtivasConsultadas()
        api.Executar("INSERT INTO Ocorrencia (Num_oco, Descr_oco, AtInat_oco) VALUES (18004, 'Ativa 18004', 0), (18005, 'Inativa 18005', 1)")

        Dim numeros = JArray.Parse(api.Postar("Anexo/ConsultarOcorrencia", "{""status"":0}"))(0).First.First.Skip(1).Select(Function(l) CInt(l("Num_oco")))
        Assert.Contains(18004, numeros)
        Assert.DoesNotContain(18005, numeros)
    End Sub

    ''' <summary>
    ''' An open link of a key to an occurrence under a restriction is found, is told to restrict the key (false) and gives
    ''' the message naming the occurrence; another key is free (true) and has no message.
    ''' </summary>
    <Fact>
    Public Sub VinculoAbertoDeOcorrenciaRestringeAChave()
        api.Executar("INSERT INTO OcorrenciaRestricao (Num_ocr, Descr_ocr, AtInat_ocr) SELECT 14, 'Bloqueia comissao', 0 WHERE NOT EXISTS (SELECT 1 FROM OcorrenciaRestricao WHERE Num_ocr = 14)")
        api.Executar("INSERT INTO Ocorrencia (Num_oco, Descr_oco, AtInat_oco) VALUES (18006, 'Divida 18006', 0)")
        api.Executar("INSERT INTO OcorrenciaRestVinc (NumOco_orv, NumOcr_orv) VALUES (18006, 14)")
        api.Executar("INSERT INTO OcorrenciaVinculo (Num_ocv, NumDoc_ocv, Status_ocv, NumOco_ocv, Empresa_ocv) VALUES (1, 'VENDA 18006', 0, 18006, 18006)")
        Dim pedido = Function(chave As String) "{""enumoco_restricao"":14,""chave"":""" & chave & """,""empresa"":0,""lng_emp"":0}"

        Dim linhas = JArray.Parse(api.Postar("Anexo/ConsultarOcorrenciaVinculoPorRestricao", pedido("VENDA 18006")))(0).First.First.Skip(1)
        Assert.Equal({18006}, linhas.Select(Function(l) CInt(l("Num_oco"))))
        Assert.Equal({"false", "true"}, {api.Postar("Anexo/ValidarRestOcorrenciaVinculo", pedido("VENDA 18006")), api.Postar("Anexo/ValidarRestOcorrenciaVinculo", pedido("VENDA 18099"))})
        Assert.Contains("Ocorrência: 18006 - Divida 18006", api.Postar("Anexo/RetornaMensRestricaoOcorrenciaVinculo", pedido("VENDA 18006")))
        Assert.Equal("""""", api.Postar("Anexo/RetornaMensRestricaoOcorrenciaVinculo", pedido("VENDA 18099")))
    End Sub

    ''' <summary>
    ''' A contract's files are listed by its company and number under the attachment folder, and those listed are
    ''' downloaded as one zip that holds each by its name.
    ''' </summary>
    <Fact>
    Public Sub ArquivosDaChaveListadosEBaixadosEmZip()
        Dim pasta = api.PastaDeAnexos()
        api.Executar("INSERT INTO ArquivoVinculado (Identificador_arq, Empresa_arq, Caminho_arq, Origem_arq) VALUES ('Contrato 18008', 18008, '\a18008.txt', 1), ('Contrato 18008', 18009, '\b18008.txt', 1)")
        File.WriteAllText(Path.Combine(pasta, "a18008.txt"), "medicao")

        Dim lista = JObject.Parse(api.Postar("Anexo/ListaArquivoPorChave", "{""Chave"":""contrato"",""Valores"":[""18008"",""18008""]}"))
        Assert.Equal({$"{Path.Combine(pasta, "a18008.txt")} 1"}, lista("Arquivos").Select(Function(a) $"{a("CaminhoCompleto")} {a("Origem")}"))

        Dim zip = api.Cliente.PostAsync("api/v1/Anexo/BaixarArquivos", New StringContent("{""Arquivos"":" & lista("Arquivos").ToString() & "}", Encoding.UTF8, "application/json")).Result
        Assert.Equal("application/zip", zip.Content.Headers.ContentType.MediaType)
        Assert.Contains("a18008.txt", Encoding.ASCII.GetString(zip.Content.ReadAsByteArrayAsync().Result))
    End Sub

    ''' <summary>
    ''' The comments of keys that start with the constant are listed, and counted with the files of another constant (none
    ''' here).
    ''' </summary>
    <Fact>
    Public Sub ComentariosPeloInicioDaConstanteListadosEContados()
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com, Excluido_Com) VALUES " &
                     "('VENDAS 18010-1', 'ANA', '2024-05-01', 0, '', '', 3, 'A', 0), ('VENDAS 18010-2', 'ANA', '2024-05-02', 0, '', '', 3, 'B', 0), ('VENDAS 18011-1', 'ANA', '2024-05-03', 0, '', '', 3, 'C', 0)")

        Dim lista = JArray.Parse(api.Postar("Anexo/ConsultarComentariosSomenteConstante", "{""constante"":""VENDAS 18010"",""empresa"":"""",""tipo_comentario"":-1}"))
        Assert.Equal({"A", "B"}, lista.Select(Function(c) CStr(c("Comentario"))).OrderBy(Function(c) c))
        Assert.Equal("2", api.Postar("Anexo/QuantidadeComentariosArquivosSomenteConstante", "{""constComentario"":""VENDAS 18010"",""constArquivo"":""VENDAS 18099"",""empresa"":"""",""tipo_comentario"":-1}"))
    End Sub

    ''' <summary>
    ''' The active storage is the local one on the attachment folder, and that folder's directories are listed at their first
    ''' level only.
    ''' </summary>
    <Fact>
    Public Sub ArmazenamentoLocalEPastasDoPrimeiroNivel()
        Dim pasta = api.PastaDeAnexos()
        Directory.CreateDirectory(Path.Combine(pasta, "obra18012", "fotos18012"))

        Dim armazenamentos = JArray.Parse(api.Postar("Anexo/ListarArmazenamentos", ""))
        Assert.Equal(pasta, CStr(armazenamentos.Single(Function(a) CStr(a("Nome")) = "Local")("Pasta")))
        Dim nomes = JArray.Parse(api.Postar("Anexo/ListarDiretorios", "{""Caminho"":"""",""Origem"":1}")).Select(Function(d) CStr(d("Nome")))
        Assert.Contains("/obra18012", nomes)
        Assert.DoesNotContain(nomes, Function(n) n.Contains("fotos18012"))
    End Sub

    ''' <summary>The files of an identifier that has no linked file are refused, naming it.</summary>
    <Fact>
    Public Sub ArquivosDeIdentificadorSemVinculoRecusados()
        Dim resposta = api.Cliente.PostAsync("api/v1/Anexo/RetornarArquivosEmListaBytes", New StringContent("{""identificador"":""PESSOAS 18040""}", Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("''PESSOAS 18040'' não existe", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' A file to download that isn't found is left out of the zip; with none found there is no zip but a 404 naming the
    ''' file looked for.
    ''' </summary>
    <Fact>
    Public Sub ArquivoNaoEncontradoFicaForaDoZipESemNenhumNaoEncontrado()
        Dim pasta = api.PastaDeAnexos()
        Dim existe = Path.Combine(pasta, "c27030.txt"), falta = Path.Combine(pasta, "d27030.txt")
        File.WriteAllText(existe, "laudo")
        Dim baixar = Function(caminhos As String()) api.Cliente.PostAsync("api/v1/Anexo/BaixarArquivos", New StringContent("{""Arquivos"":[" &
            String.Join(",", caminhos.Select(Function(c) "{""CaminhoCompleto"":""" & c & """,""Origem"":1}")) & "]}", Encoding.UTF8, "application/json")).Result

        Dim zip = Encoding.ASCII.GetString(baixar({existe, falta}).Content.ReadAsByteArrayAsync().Result)
        Assert.Contains("c27030.txt", zip)
        Assert.DoesNotContain("d27030.txt", zip)
        Dim nenhum = baixar({falta})
        Assert.Equal(Net.HttpStatusCode.NotFound, nenhum.StatusCode)
        Assert.Contains(falta, nenhum.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>A local file (origem 1) outside the attachment folder is refused for download, not zipped.</summary>
    <Fact>
    Public Sub ArquivoForaDaPastaDeAnexosRecusadoNoZip()
        Dim fora = Path.Combine(Path.GetDirectoryName(api.PastaDeAnexos()), "e27032.txt")
        File.WriteAllText(fora, "contrato")

        Dim resposta = api.Cliente.PostAsync("api/v1/Anexo/BaixarArquivos", New StringContent("{""Arquivos"":[{""CaminhoCompleto"":""" & fora & """,""Origem"":1}]}", Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
    End Sub

    ''' <summary>Listing a folder of the attachments that isn't there is refused, naming where it looked.</summary>
    <Fact>
    Public Sub PastaInexistenteRecusadaNomeandoOndeBuscou()
        Dim pasta = api.PastaDeAnexos()

        Dim resposta = api.Cliente.PostAsync("api/v1/Anexo/ListarDiretorios", New StringContent("{""Caminho"":""falta27031"",""Origem"":1}", Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.StartsWith($"Não foi possível realizar a busca das pastas em ""{Path.Combine(pasta, "falta27031")}""",
            JObject.Parse(resposta.Content.ReadAsStringAsync().Result).Value(Of String)("Descricao"))
    End Sub

    ''' <summary>A file for a key whose constant has no attachment link (AnexoChaveVinculo) is refused, naming the missing key, and not linked.</summary>
    <Fact>
    Public Sub ArquivoDeChaveSemVinculoDeAnexoRecusado()
        Dim resposta = api.Cliente.PostAsync("api/v1/Anexo/AnexarArquivosBase64Request", New StringContent("{""empresa"":1,""usuario"":""ROOT"",""lista_arquivos"":[{""ConteudoArquivo"":""" &
            Convert.ToBase64String(Encoding.UTF8.GetBytes("x")) & """,""Identificador"":""SEMVINCULO27040 1"",""NomeArquivo"":""s27040"",""Extension"":""txt"",""Origem"":1}]}", Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.InternalServerError, resposta.StatusCode)
        Assert.StartsWith("Não foi localizado a chave de identificação deste anexo no uau.", JObject.Parse(resposta.Content.ReadAsStringAsync().Result).Value(Of String)("Mensagem"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ArquivoVinculado WHERE Identificador_arq = 'SEMVINCULO27040 1'")))
    End Sub

    ''' <summary>
    ''' A key's linked files found in the attachment folder (joined to it with "\", which names one file here) are listed by
    ''' name and path, a missing one left out, and counted with the key's comments; a file is read back by its name.
    ''' </summary>
    <Fact>
    Public Sub ArquivosDaChaveListadosContadosELidos()
        Dim pasta = api.PastaDeAnexos()
        File.WriteAllText(pasta & "\r30600.txt", "planta 30600")
        api.Executar("INSERT INTO ArquivoVinculado (Identificador_arq, Empresa_arq, Caminho_arq, Origem_arq) VALUES ('PESSOAS 30600', 1, '\r30600.txt', 1), ('PESSOAS 30600', 1, '\s30600.txt', 1)")
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com, Excluido_Com) VALUES ('PESSOAS 30600', 'ANA', '2024-05-01', 0, '', '', 1, 'A', 0)")

        Dim info = JArray.Parse(api.Postar("Anexo/RetonarInfoArquivos", "{""identificador"":""PESSOAS 30600"",""empresa"":""""}"))
        Assert.Equal({"r30600.txt r30600.txt PESSOAS 30600 1"}, info.Select(Function(a) $"{a("NomeArquivo")} {a("CaminhoArquivo")} {a("Identificador")} {a("Origem")}"))
        Assert.Equal("2", api.Postar("Anexo/QuantidadeComentariosArquivosPorConstante", "{""constante"":""PESSOAS 30600"",""empresa"":"""",""tipo_comentario"":-1}"))
        For Each rota In {"RetornaArquivoEmBytes", "RetornaArquivoEmBytesBase64"}
            Assert.Equal("planta 30600", Encoding.UTF8.GetString(Convert.FromBase64String(JToken.Parse(api.Postar("Anexo/" & rota, "{""nome_arquivo"":""r30600.txt"",""origem"":1}")).Value(Of String)())))
        Next
    End Sub

    ''' <summary>
    ''' The keys of comments and files are listed, each with its fields in order and an example of its values: every
    ''' example has one value per field, and the service order item's example lists files by that key (none stored, so
    ''' not found) instead of being refused as a key of the wrong parts.
    ''' </summary>
    <Fact>
    Public Sub ExemploDeCadaChaveDeComentarioTemUmValorPorCampo()
        Dim chaves = JArray.Parse(api.Postar("Anexo/ConsultarChavesComentario", "{}"))
        Dim servico = chaves.Single(Function(c) CStr(c("Chave")) = "ItemPedidoServico")
        Dim resposta = api.Cliente.PostAsync("api/v1/Anexo/ListaArquivoPorChave", New StringContent(New JObject From {{"Chave", "ItemPedidoServico"},
            {"Valores", New JArray(CStr(servico("Exemplo")).Split(","c).Select(Function(v) v.Trim()))}}.ToString(), Encoding.UTF8, "application/json")).Result

        Assert.Equal({"Venda", "Contrato", "Pessoas", "Proposta", "Processo", "Medicao", "ItemPedidoServico", "ItemPedidoMaterial", "Cotacao"}, chaves.Select(Function(c) CStr(c("Chave"))))
        Assert.Empty(chaves.Where(Function(c) CStr(c("Exemplo")).Split(","c).Length <> CStr(c("Campos")).Split(","c).Length).Select(Function(c) CStr(c("Chave"))))
        Assert.Equal(Net.HttpStatusCode.NotFound, resposta.StatusCode)
    End Sub

    ''' <summary>
    ''' A sale's comment is written and its files are listed with the values in the order the list of keys gives for
    ''' "Venda" (company, site, sale), both under the sale's key "VENDAS {sale}-{site}"; the same values in the order
    ''' company, sale, site find no file and write no comment.
    ''' </summary>
    <Fact>
    Public Sub ComentarioEArquivosDaVendaPelaOrdemDaListaDeChaves()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U4901', 'Iara')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven) VALUES (4901, 'A4901', 4902)")
        api.Executar("INSERT INTO ArquivoVinculado (Identificador_arq, Empresa_arq, Caminho_arq, Origem_arq) VALUES ('VENDAS 4902-A4901', 4901, '\v4902.txt', 1)")
        Dim campos = CStr(JArray.Parse(api.Postar("Anexo/ConsultarChavesComentario", "{}")).Single(Function(c) CStr(c("Chave")) = "Venda")("Campos"))
        Dim listar = Function(valores As String) api.Cliente.PostAsync("api/v1/Anexo/ListaArquivoPorChave", New StringContent("{""Chave"":""Venda"",""Valores"":[" & valores & "]}", Encoding.UTF8, "application/json")).Result
        Dim comentar = Function(valores As String) api.Cliente.PostAsync("api/v1/Anexo/GravarComentarioAnexo", New StringContent(
            "{""Chave"":""venda"",""Campos"":""" & valores & """,""Usuario"":""U4901"",""Comentario"":""Entrega"",""TipoComentario"":""0""}", Encoding.UTF8, "application/json")).Result

        Assert.Equal("empresa, obra, venda", campos.ToLower())
        Dim resposta = listar("""4901"",""A4901"",""4902""")
        Assert.Equal(Net.HttpStatusCode.OK, resposta.StatusCode)
        Dim lista = JObject.Parse(resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal("Vendas 4902-A4901", CStr(lista("Chave")))
        Assert.Single(lista("Arquivos"))
        Assert.Equal(Net.HttpStatusCode.NotFound, listar("""4901"",""4902"",""A4901""").StatusCode)
        Assert.Equal(Net.HttpStatusCode.OK, comentar("4901, A4901, 4902").StatusCode)
        Assert.Equal(Net.HttpStatusCode.BadRequest, comentar("4901, 4902, A4901").StatusCode)
        Assert.Equal("1", api.Executar("SELECT COUNT(*) FROM Comentario WHERE NumDoc_Com = 'VENDAS 4902-A4901'"))
    End Sub

    ''' <summary>
    ''' A file sent for AWS S3 (origem 2), the S3 settings renaming files (ApiFixture), is stored in the settings' bucket named by its
    ''' key and linked with that origin, and read back from there by that name.
    ''' </summary>
    <Fact>
    Public Sub ArquivoBase64GravadoNoS3ELidoDeLa()
        api.ArmazenamentoS3()
        api.Executar(VinculoPessoas)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (70201, 'Nair')")
        api.Postar("Anexo/AnexarArquivosBase64Request", "{""empresa"":1,""usuario"":""ROOT"",""lista_arquivos"":[{""ConteudoArquivo"":""" &
            Convert.ToBase64String(Encoding.UTF8.GetBytes("laudo 70201")) & """,""Identificador"":""PESSOAS 70201"",""NomeArquivo"":""s70201"",""Extension"":""txt"",""Origem"":2}]}")

        Assert.Equal("/0-PESSOAS-70201.txt 2", api.Executar("SELECT Caminho_arq + ' ' + CAST(Origem_arq AS VARCHAR) FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 70201'"))
        Assert.Equal("laudo 70201", Encoding.UTF8.GetString(Convert.FromBase64String(JToken.Parse(api.Postar("Anexo/RetornaArquivoEmBytesBase64", "{""nome_arquivo"":""0-PESSOAS-70201.txt|2""}")).Value(Of String)())))
    End Sub

    ''' <summary>
    ''' An image sent for AWS S3 (origem 2) is stored in the bucket named by its key (the S3 settings renaming files), not in the local
    ''' attachment folder, and downloaded from the bucket into the zip by that name.
    ''' </summary>
    <Fact>
    Public Sub ImagemNoS3BaixadaNoZip()
        api.ArmazenamentoS3()
        Dim pasta = api.PastaDeAnexos()
        api.Executar(VinculoPessoas)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (70202, 'Olga')")
        api.Postar("Anexo/AnexarBase64Imagem", "{""arquivo"":""" & Convert.ToBase64String(Encoding.UTF8.GetBytes("imagem")) &
            """,""nome"":""rosto70202"",""identificador"":""PESSOAS 70202"",""usuario"":""U70202"",""extensaoImagem"":""png"",""origem"":2}")

        Assert.Empty(Directory.GetFiles(pasta, "*70202*", SearchOption.AllDirectories))
        Dim zip = api.Cliente.PostAsync("api/v1/Anexo/BaixarArquivos", New StringContent("{""Arquivos"":[{""CaminhoCompleto"":""0-PESSOAS-70202.png"",""Origem"":2}]}",
            Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.OK, zip.StatusCode)
        Assert.Contains("0-PESSOAS-70202.png", Encoding.ASCII.GetString(zip.Content.ReadAsByteArrayAsync().Result))
    End Sub

    ''' <summary>
    ''' With the S3 settings renaming files (ApiFixture), a second file sent for AWS S3 of a key, finding the first's name in the
    ''' bucket, is numbered.
    ''' </summary>
    <Fact>
    Public Sub ArquivoRenomeadoNoS3NumeradoQuandoONomeExiste()
        api.ArmazenamentoS3()
        api.Executar(VinculoPessoas)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (70203, 'Rosa')")
        Dim item = Function(nome As String) "{""ConteudoArquivo"":""" & Convert.ToBase64String(Encoding.UTF8.GetBytes(nome)) &
            """,""Identificador"":""PESSOAS 70203"",""NomeArquivo"":""" & nome & """,""Extension"":""txt"",""Origem"":2}"

        api.Postar("Anexo/AnexarArquivosBase64Request", "{""empresa"":1,""usuario"":""ROOT"",""lista_arquivos"":[" & item("a70203") & "," & item("b70203") & "]}")

        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 70203' AND Caminho_arq IN ('/0-PESSOAS-70203.txt', '/0-PESSOAS-70203(1).txt')")))
    End Sub
End Class
