Imports System.IO
Imports System.Text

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
        Dim pasta = Path.Combine(Path.GetTempPath(), "anexos-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pasta)
        Try
            api.Executar("INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) VALUES ('PESSOAS', 'Pessoas', 'Anexos_pes', '', 'Cod_pes')")
            api.Executar($"INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WCaminhoFoto', '{pasta}')")
            api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7, 'Carla')")

            Dim conteudo = Convert.ToBase64String(Encoding.UTF8.GetBytes("contrato assinado"))
            api.Postar("Anexo/AnexarArquivosBase64Request", "{""empresa"":1,""usuario"":""ROOT"",""lista_arquivos"":[{""ConteudoArquivo"":""" & conteudo &
                """,""Identificador"":""PESSOAS 7"",""NomeArquivo"":""doc"",""Extension"":""txt"",""Origem"":1}]}")

            Dim arquivo = Directory.GetFiles(pasta, "*.txt", SearchOption.AllDirectories).Single()
            Assert.Equal("contrato assinado", File.ReadAllText(arquivo))
            Assert.Equal("/doc.txt", api.Executar("SELECT Caminho_arq FROM ArquivoVinculado WHERE Identificador_arq = 'PESSOAS 7' AND Empresa_arq = 1"))
            Assert.Equal(arquivo, api.Executar("SELECT Caminho_harq FROM HistoricoArquivoVinculado WHERE Identificador_harq = 'PESSOAS 7' AND Acao_harq = 0"))
        Finally
            Directory.Delete(pasta, True)
        End Try
    End Sub
End Class
