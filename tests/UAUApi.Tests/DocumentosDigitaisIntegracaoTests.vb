Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DocumentosDigitaisIntegracaoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The documents and the signatures sent in one DocuSign envelope, asked by the envelope's number, none of another envelope.</summary>
    <Fact>
    Public Sub DocumentosEAssinaturasDoEnvelope()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 12100', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        Dim integracao = CInt(api.Executar("SELECT MIN(Num_int) FROM Integracao WHERE Nome_int = 'DocuSign'"))
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) VALUES " &
            $"({integracao}, 'EXT12100', 'Contrato 12100', 0, 'U12100', '2024-03-01'), ({integracao}, 'EXT12101', 'Outro 12100', 0, 'U12100', '2024-03-01')")
        Dim envelope = Function(descricao As String) CInt(api.Executar($"SELECT Num_env FROM Envelopes WHERE Descricao_env = '{descricao}'"))
        api.Executar($"INSERT INTO EnvelopesDocs (NumEnv_envd, Nome_envd, Extensao_envd, Ordem_envd) VALUES ({envelope("Contrato 12100")}, 'Contrato', '*.pdf', 1), ({envelope("Outro 12100")}, 'Outro', '*.pdf', 1)")
        For Each documento In {"Contrato", "Outro"}
            api.Executar($"INSERT INTO EnvelopesAssinaturas (NumEnvd_enva, Email_enva, Nome_enva, Status_enva, Ordem_enva) SELECT Num_envd, 'ana@doze.example', 'Ana {documento}', 0, 1 FROM EnvelopesDocs " &
                $"WHERE NumEnv_envd = {envelope(documento & " 12100")}")
        Next
        Dim pedido = $"{{""NumeroDoEnvelope"":{envelope("Contrato 12100")}}}"

        Dim documentos = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarDocumentosEnviados", pedido))
        Dim assinaturas = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarAssinaturasEnviadas", pedido))

        Assert.Equal({"Contrato 12100 Contrato *.pdf DocuSign"}, documentos.Select(Function(d) $"{d("Descricao")} {d("Nome_envd")} {d("Extensao_envd")} {d("DocumentoDigital")}"))
        Assert.Equal({"Contrato 12100 Ana Contrato ana@doze.example"}, assinaturas.Select(Function(a) $"{a("Descricao")} {a("Nome_enva")} {a("Email_enva")}"))
    End Sub

    ''' <summary>A DocuSign envelope looked up by its external code is answered as lines of its data, its status with its name; an unknown code gets an empty list.</summary>
    <Fact>
    Public Sub EnvelopePeloCodigoExterno()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 12100', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        Dim integracao = CInt(api.Executar("SELECT MIN(Num_int) FROM Integracao WHERE Nome_int = 'DocuSign'"))
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) VALUES ({integracao}, 'EXT12130', 'Contrato 12130', 2, 'U12130', '2024-03-01')")

        Dim linhas = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarEnvelopeDocumentosCodigoExterno", "{""EnvelopeId"":""EXT12130""}")).Select(Function(l) CStr(l)).ToList()
        Dim desconhecido = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarEnvelopeDocumentosCodigoExterno", "{""EnvelopeId"":""EXT12139""}"))

        Assert.Equal({$"NumInt_env : {integracao}", "NumExterno_env : EXT12130", "Descricao_env : Contrato 12130", "Status_env : 2 / Concluído"},
                     linhas.Where(Function(l) l.StartsWith("NumInt") OrElse l.StartsWith("NumExterno") OrElse l.StartsWith("Descricao") OrElse l.StartsWith("Status")))
        Assert.Empty(desconhecido)
    End Sub
End Class
