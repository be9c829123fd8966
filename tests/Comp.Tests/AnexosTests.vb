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

    ''' <summary>
    ''' The blocking occurrence an SPC send links to a person (GerIntegracaoSPC.InsereOcorrenciaDeBloqueio, behind the
    ''' SPC sends the API's tests can't reach) is numbered within the person's document, whatever other documents hold.
    ''' </summary>
    <Fact>
    Public Sub OcorrenciaDeBloqueioENumeradaPeloDocumento()
        _banco.Executar("INSERT INTO OcorrenciaVinculo (Num_ocv, NumDoc_ocv, Status_ocv, NumOco_ocv) VALUES (9, 'PESSOAS 55901', 0, 55902)")
        Call New Talledex.UAU.Comp.GerIntegracaoSPC().InsereOcorrenciaDeBloqueio(55902, 0, "", "ANA", New Talledex.UAU.Comp.DTOParcelaTitular With {.CodPes = 55900})
        Dim gravada As New Talledex.UAU.Repositorio.OcorrenciaVinculo
        gravada.Where.NumDoc_ocv.Value = "PESSOAS 55900"
        Assert.True(gravada.Query.Load())
        Assert.Equal(1, gravada.Num_ocv)
    End Sub

    ' A script whose last semicolon is followed by a space (GerAnexo.ExecutarTodosComandos, behind Anexo/ExecutarComandosSql):
    ' its commands run and nothing is left to fail on.
    <Fact>
    Public Sub ComandosComEspacoAposOUltimoPontoEVirgulaSaoExecutados()
        Call New Talledex.UAU.Comp.GerAnexo().ExecutarTodosComandos("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (18101, 'Gil'); UPDATE Pessoas SET Nome_pes = 'Gilda' WHERE Cod_pes = 18101; ")

        Assert.Equal("Gilda", _banco.Consultar("SELECT Nome_pes FROM Pessoas WHERE Cod_pes = 18101"))
    End Sub

    ''' <summary>
    ''' A private comment written through GerFinanceiro.GravarComentarioEAtualizarImagem with the user-or-group flag off goes to
    ''' the login given, not to a group of that name.
    ''' </summary>
    <Fact>
    Public Sub ComentarioPrivadoSemFlagDeGrupoVaiParaOUsuarioEscolhido()
        Call New Talledex.UAU.Comp.GerFinanceiro().GravarComentarioEAtualizarImagem(1, "PROCESSO 6401-OB640", "Aviso", New Date(2024, 3, 5, 10, 0, 0), 0, "", False, "ANA", "ROOT")
        Assert.Equal("ANA", _banco.Consultar("SELECT UsrLogin_Com FROM Comentario WHERE NumDoc_Com = 'PROCESSO 6401-OB640'"))
        Assert.Equal("", _banco.Consultar("SELECT CodGrupo_Com FROM Comentario WHERE NumDoc_Com = 'PROCESSO 6401-OB640'"))
    End Sub

    ''' <summary>
    ''' Taking an installment out of SPC Brasil under a configuration number that holds no configuration
    ''' (GerIntegracaoSPC.ExecutarIntegracaoExcluirSpcBrasil) answers that the configuration was not found.
    ''' </summary>
    <Fact>
    Public Sub ExclusaoSpcBrasilComConfiguracaoInexistenteRespondeNaoEncontrada()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U6501', 'Exclui SPC')")
        _banco.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U6501', 'CRSPC', 126)")
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, Dtnasc_pes) VALUES (6501, 'Titular 6501', 0, '86288366757', '1980-05-20')")
        _banco.Executar("INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend, NumEnd_pend, Bairro_pend, Cidade_pend, UF_pend, CEP_pend) VALUES (6501, 1, 'Rua 6501', '10', 'Centro', 'Goiania', 'GO', '74000000')")
        Dim parcela As New Talledex.UAU.Comp.DTOParcelaTitular With {.Empresa = 6501, .Obra = "S6501", .NumVen = 6501, .TipoPar = "P", .numParc = 1, .NumParcGer = 1, .CodPes = 6501}

        Dim resultado = New Talledex.UAU.Comp.GerIntegracaoSPC().ExecutarIntegracaoExcluirSpcBrasil(parcela, "U6501", 6599, 0, 0, "")

        Assert.False(resultado.Sucesso)
        Assert.Contains("Configuração não encontrada", resultado.Mensagem)
    End Sub
End Class
