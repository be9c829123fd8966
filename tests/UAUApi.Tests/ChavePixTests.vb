Imports System.Net
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ChavePixTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A default key registered for a person's CPF is stored active (0, as the active-key lookup reads it), takes the
    ''' default from the person's other key, and comes back in the person's keys.
    ''' </summary>
    <Fact>
    Public Sub ChavePadraoCadastradaFicaAtivaEVoltaNaConsulta()
        api.Permitir("FIPIXPGTO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (7002, 'Pix Sete', '70000000702')")
        api.Executar("INSERT INTO PessoaChavePix (CodPes_pespix, TipoChave_pespix, Chave_pespix, AtInat_pespix, Padrao_pespix) VALUES (7002, 4, 'aleatoria7002', 1, 1)")

        Dim resposta = api.Cliente.PostAsync("api/v1/ChavePix/Pessoas/Cadastrar", New StringContent(
            "{""cpfCnpj"":""70000000702"",""chavePix"":""pix7000@exemplo.com"",""tipoChavePix"":2,""chavePixPadrao"":1,""ativoInativo"":0}",
            Text.Encoding.UTF8, "application/json")).Result
        Assert.True(resposta.StatusCode = HttpStatusCode.Created, resposta.Content.ReadAsStringAsync().Result)

        Assert.Equal(0, CInt(api.Executar("SELECT AtInat_pespix FROM PessoaChavePix WHERE CodPes_pespix = 7002 AND Chave_pespix = 'pix7000@exemplo.com'")))
        Dim chaves = JArray.Parse(api.Cliente.GetStringAsync("api/v1/ChavePix/Pessoas/Consultar/70000000702").Result)
        Assert.Equal({"aleatoria7002 4 0", "pix7000@exemplo.com 2 1"}, chaves.OrderBy(Function(c) CStr(c("chavePix"))).Select(Function(c) $"{c("chavePix")} {c("tipoChavePix")} {c("chavePixPadrao")}"))
    End Sub

    ''' <summary>
    ''' A key made default on update takes the default from the person's other key and is stored with 0 in the active
    ''' column; a key the person does not hold is refused.
    ''' </summary>
    <Fact>
    Public Sub ChaveAtualizadaComoPadraoTiraOPadraoDaOutra()
        api.Permitir("FIPIXPGTO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (21000, 'Pix 21000', '21000000001')")
        api.Executar("INSERT INTO PessoaChavePix (CodPes_pespix, TipoChave_pespix, Chave_pespix, AtInat_pespix, Padrao_pespix) VALUES (21000, 2, 'a21000@exemplo.com', 1, 1), (21000, 2, 'b21000@exemplo.com', 1, 0)")
        Dim atualizar = Function(chave As String) Enviar("Atualizar", "{""cpfCnpj"":""21000000001"",""chavePix"":""" & chave & """,""tipoChavePix"":2,""chavePixPadrao"":1,""ativoInativo"":1}")

        Assert.Equal(HttpStatusCode.Created, atualizar("b21000@exemplo.com").StatusCode)
        Dim colunas = "Chave_pespix + ' ' + CAST(Padrao_pespix AS varchar) + CAST(AtInat_pespix AS varchar)"
        Assert.Equal("a21000@exemplo.com 01 b21000@exemplo.com 10", api.Executar($"SELECT MIN({colunas}) + ' ' + MAX({colunas}) FROM PessoaChavePix WHERE CodPes_pespix = 21000"))
        Assert.Equal(HttpStatusCode.BadRequest, atualizar("c21000@exemplo.com").StatusCode)
    End Sub

    ''' <summary>A person's key is deleted; one already used in a payment file is refused and stays.</summary>
    <Fact>
    Public Sub ChaveExcluidaSaiEUsadaEmPagamentoFica()
        api.Permitir("FIPIXPGTO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (21001, 'Pix 21001', '21001000001')")
        api.Executar("INSERT INTO PessoaChavePix (CodPes_pespix, TipoChave_pespix, Chave_pespix, AtInat_pespix, Padrao_pespix) VALUES (21001, 2, 'a21001@exemplo.com', 1, 0), (21001, 2, 'b21001@exemplo.com', 1, 0)")
        api.Executar("INSERT INTO ProcessoArquivoPgtoGerado (Empresa_papg, NumProc_papg, Num_pespix) SELECT 21001, 21001, Num_pespix FROM PessoaChavePix WHERE Chave_pespix = 'b21001@exemplo.com'")
        Dim excluir = Function(chave As String) Enviar("Deletar", "{""cpfCnpj"":""21001000001"",""chavePix"":""" & chave & """,""tipoChavePix"":2}")

        Assert.Equal(HttpStatusCode.OK, excluir("a21001@exemplo.com").StatusCode)
        Assert.Equal(HttpStatusCode.BadRequest, excluir("b21001@exemplo.com").StatusCode)
        Assert.Equal("b21001@exemplo.com 1", api.Executar("SELECT MIN(Chave_pespix) + ' ' + CAST(COUNT(*) AS varchar) FROM PessoaChavePix WHERE CodPes_pespix = 21001"))
    End Sub

    ''' <summary>
    ''' Each key type is checked by its format before it is stored: a phone of digits only, an e-mail with user and domain,
    ''' a CPF or CNPJ (mask allowed) whose check digits agree, not one digit repeated, and a random key of 36 characters; a refused key is
    ''' answered with its type's message and not stored.
    ''' </summary>
    <Fact>
    Public Sub ChaveDeCadaTipoSoEGravadaNoFormatoDoTipo()
        api.Permitir("FIPIXPGTO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (26000, 'Pix 26000', '26000000001')")
        Dim cadastrar = Function(tipo As Integer, chave As String)
                            Dim resposta = Enviar("Cadastrar", "{""cpfCnpj"":""26000000001"",""chavePix"":""" & chave & """,""tipoChavePix"":" & tipo & ",""chavePixPadrao"":0,""ativoInativo"":1}")
                            Return $"{CInt(resposta.StatusCode)} {resposta.Content.ReadAsStringAsync().Result}"
                        End Function

        Assert.Matches("^400 .*Verifique se o CELULAR", cadastrar(1, "1199999abcd"))
        Assert.Matches("^400 .*Verifique se o EMAIL", cadastrar(2, "pix26000.exemplo.com"))
        Assert.Matches("^400 .*Verifique o CPF/CNPJ", cadastrar(3, "529.982.247-24"))
        Assert.Matches("^400 .*Verifique o CPF/CNPJ", cadastrar(3, "111.111.111-11"))
        Assert.Matches("^400 .*Verifique o CPF/CNPJ", cadastrar(3, "11.222.333/0001-80"))
        Assert.Matches("^400 .*Verifique se a CHAVE ALEAT", cadastrar(4, New String("a"c, 37)))
        Assert.StartsWith("201", cadastrar(3, "529.982.247-25"))
        Assert.StartsWith("201", cadastrar(3, "11.222.333/0001-81"))
        Assert.Equal("11.222.333/0001-81 529.982.247-25 2", api.Executar("SELECT MIN(Chave_pespix) + ' ' + MAX(Chave_pespix) + ' ' + CAST(COUNT(*) AS varchar(5)) FROM PessoaChavePix WHERE CodPes_pespix = 26000"))
    End Sub

    ''' <summary>
    ''' A key that another person holds active (0 in the active column) is refused naming that person, one the person already
    ''' holds is refused too, and a CPF/CNPJ of no person is answered 200 with a message; none of them is stored.
    ''' </summary>
    <Fact>
    Public Sub ChaveAtivaEmOutraPessoaOuJaCadastradaERecusada()
        api.Permitir("FIPIXPGTO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (26010, 'Pix 26010', '26010000001'), (26011, 'Pix 26011', '26011000001')")
        api.Executar("INSERT INTO PessoaChavePix (CodPes_pespix, TipoChave_pespix, Chave_pespix, AtInat_pespix, Padrao_pespix) VALUES (26010, 2, 'a26010@exemplo.com', 0, 0), (26011, 2, 'b26011@exemplo.com', 1, 0)")
        Dim cadastrar = Function(cpf As String, chave As String)
                            Dim resposta = Enviar("Cadastrar", "{""cpfCnpj"":""" & cpf & """,""chavePix"":""" & chave & """,""tipoChavePix"":2,""chavePixPadrao"":0,""ativoInativo"":1}")
                            Return $"{CInt(resposta.StatusCode)} {resposta.Content.ReadAsStringAsync().Result}"
                        End Function

        Assert.Matches("^400 .*a26010@exemplo.com j. est. ativa para a pessoa 26010\.", cadastrar("26011000001", "a26010@exemplo.com"))
        Assert.Matches("^400 .*b26011@exemplo.com j. est. cadastrada para esse CPF/CNPJ", cadastrar("26011000001", "b26011@exemplo.com"))
        Assert.Matches("^200 .*CPF/CNPJ n.o foi encontrado", cadastrar("26019000001", "c26019@exemplo.com"))
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM PessoaChavePix WHERE Chave_pespix LIKE '%2601_@exemplo.com'")))
    End Sub

    ''' <summary>
    ''' A new random key is stored only with its 36 characters: one of 35 is refused with its type's message; a shorter one
    ''' already stored is still removed.
    ''' </summary>
    <Fact>
    Public Sub ChaveAleatoriaSoEGravadaComTrintaESeisCaracteres()
        api.Permitir("FIPIXPGTO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (26030, 'Pix 26030', '26030000001')")
        api.Executar("INSERT INTO PessoaChavePix (CodPes_pespix, TipoChave_pespix, Chave_pespix, AtInat_pespix, Padrao_pespix) VALUES (26030, 4, 'aleatoria26030', 1, 0)")
        Dim cadastrar = Function(chave As String)
                            Dim resposta = Enviar("Cadastrar", "{""cpfCnpj"":""26030000001"",""chavePix"":""" & chave & """,""tipoChavePix"":4,""chavePixPadrao"":0,""ativoInativo"":1}")
                            Return $"{CInt(resposta.StatusCode)} {resposta.Content.ReadAsStringAsync().Result}"
                        End Function

        Assert.Equal(HttpStatusCode.OK, Enviar("Deletar", "{""cpfCnpj"":""26030000001"",""chavePix"":""aleatoria26030"",""tipoChavePix"":4}").StatusCode)
        Assert.Matches("^400 .*Verifique se a CHAVE ALEAT", cadastrar("2603000a-0000-4000-8000-00000000000"))
        Assert.StartsWith("201", cadastrar("2603000a-0000-4000-8000-000000000001"))
        Assert.Equal("2603000a-0000-4000-8000-000000000001", api.Executar("SELECT Chave_pespix FROM PessoaChavePix WHERE CodPes_pespix = 26030"))
    End Sub

    Private Function Enviar(rota As String, json As String) As HttpResponseMessage
        Return api.Cliente.PostAsync("api/v1/ChavePix/Pessoas/" & rota, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result
    End Function
End Class
