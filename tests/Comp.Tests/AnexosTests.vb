' A file linked to a record (004 GerAnexo, the store 070's attachment manager reaches through 004's repositories).
<Collection("Banco")>
Public Class AnexosTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub VinculoGravadoDevolveONumeroDoArquivoNaInfo()
        _banco.Executar("INSERT INTO ArquivoVinculado (Identificador_arq, Caminho_arq, Origem_arq) VALUES ('OUTRO 1', '/a.txt', 1)")
        Dim info As New Talledex.UAU.Repositorio.ArquivoVinculadoInfo With {.Num_arq = -1}
        Assert.Equal("", New Talledex.UAU.Comp.GerAnexo().GravarCaminhoArqVinculado("PESSOAS 607", "/doc.txt", "ROOT", 1, "", 1, False, "", False, info))

        Dim gravado As New Talledex.UAU.Repositorio.ArquivoVinculado
        gravado.Where.Identificador_arq.Value = "PESSOAS 607"
        Assert.True(gravado.Query.Load())
        Assert.Equal(gravado.Num_arq, info.Num_arq)
    End Sub
End Class
