' A person's complete data (004 GerPessoas, used by the sales manager) as the tables "Pessoas" and
' "PesTel", read from the entities' recordsets into a DataSet on the stand-in; the prospects that share a new prospect's
' phone (004 GerProspect, whose notice Prospect/GravarProspect sends).
<Collection("Banco")>
Public Class PessoasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub DadosCompletosTrazemAPessoaESeusTelefones()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Cpf_pes, Nome_pes, Tipo_pes) VALUES (91, '98765432100', 'Zeca', 0)")
        _banco.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel) VALUES (91, '5551234')")
        _banco.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel) VALUES (92, '5559999')")

        Dim dados As DataSet = New Talledex.UAU.Comp.GerPessoas().ConsultarDadosCompletosPessoas("91")
        Assert.Equal(1, dados.Tables("Pessoas").Rows.Count)
        Assert.Equal("5551234", CStr(dados.Tables("PesTel").Rows.Cast(Of DataRow)().Single()("Fone_tel")))
    End Sub

    <Fact>
    Public Sub ProspectsComOMesmoTelefoneNoProprioCadastroOuNoDaSuaPessoaEmQualquerDdd()
        _banco.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, CodPes_ppt) VALUES (29001, 'Novo', NULL), (29002, 'Mesmo fone', NULL), (29003, 'Fone da pessoa', 29003), (29004, 'Outro', NULL)")
        _banco.Executar("INSERT INTO ProspectTel (NumProsp_ptl, DDD_ptl, Fone_ptl) VALUES (29001, '62', '32290001'), (29002, '62', '32290001'), (29003, '11', '99990000'), (29004, '62', '32290009')")
        _banco.Executar("INSERT INTO PesTel (Pes_tel, Ddd_tel, Fone_tel) VALUES (29003, '11', '32290001')")

        Dim repetidos As Talledex.UAU.Repositorio.Prospect = New Talledex.UAU.Comp.GerProspect().ConsultarProspectComFoneRepetido(29001, "62", "32290001")
        Assert.Equal({"29002 Mesmo fone Sem responsável", "29003 Fone da pessoa Sem responsável"},
                     repetidos.GetDataTable().Rows.Cast(Of DataRow)().Select(Function(r) $"{r("Num_ppt")} {r("Nome_ppt")} {r("Nome_pes")}").OrderBy(Function(s) s).ToArray())
    End Sub

    ''' <summary>
    ''' Recovering the web credentials (Pessoas/RecuperarCredenciaisUAUWeb, which the API's tests can't reach without the
    ''' sign-in's site user) of a person found by e-mail who has no login is refused as such.
    ''' </summary>
    <Fact>
    Public Sub CredenciaisDePessoaSemLoginRecusadas()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Email_pes) VALUES (55220, 'Sem login', 0, 'semlogin55220@h3.example')")
        Assert.Equal("Essa pessoa não possui um login.", New Talledex.UAU.Comp.GerPessoas().ValidaRecuperarCredenciaisUAUWeb("", "semlogin55220@h3.example"))
    End Sub

    ''' <summary>
    ''' Creating web credentials (Pessoas/CriarCredenciaisUAUWeb) with the person's CPF and birth date is refused when the
    ''' e-mail given is only part of the person's e-mail.
    ''' </summary>
    <Fact>
    Public Sub CriacaoDeCredenciaisComParteDoEmailRecusada()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, DtNasc_pes, Email_pes) VALUES (55230, 'Maria', 0, '55230552301', '1980-05-02', 'maria.souza55230@h3.example')")
        Assert.Equal("O e-mail informado não é o mesmo e-mail vinculado à pessoa.",
                     New Talledex.UAU.Comp.GerPessoas().ValidaCriacaoCredenciaisUAUWeb("55230552301", #5/2/1980#, "maria55230", "souza55230@h3.example"))
    End Sub

    ''' <summary>
    ''' A person file imported (004 ImportarPessoasParaUau, as the sales import calls it) by a user without the import's
    ''' rights is refused for that user, and no person is written.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoDeArquivoRecusadaAoUsuarioSemPermissao()
        Dim arquivo = IO.Path.GetTempFileName()
        IO.File.WriteAllText(arquivo, "<PessoaXSD><Pessoa><Descricao>Importada 55240</Descricao><FisJur>0</FisJur><CpfCnpj><Cpf>55240552404</Cpf></CpfCnpj>" &
            "<HabilitaRiscoSacado>0</HabilitaRiscoSacado><Codigo>0</Codigo><Telefones/><PessoaJuridica/><PessoaFisica><Valor>0</Valor></PessoaFisica></Pessoa></PessoaXSD>")
        Try
            Assert.Contains("necessário que o usuário SEMIMP55240", New Talledex.UAU.Comp.ImportaDados.GerPessoasImpDados().ImportarPessoasParaUau("SEMIMP55240", arquivo))
            Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM Pessoas WHERE Cpf_pes = '55240552404'")))
        Finally
            IO.File.Delete(arquivo)
        End Try
    End Sub

    ' A prospect with no CPF/CNPJ is refused for migration to a person (-1) and the migration closes the transaction it
    ' opened: the prospect deleted next on the same thread is gone for another connection.
    <Fact>
    Public Sub MigracaoRecusadaNaoDeixaATransacaoAbertaParaOQueVemDepois()
        _banco.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt) VALUES (70201, 'Sem documento', 0)")
        Dim gerProspect As New Talledex.UAU.Comp.GerProspect()
        Try
            Assert.Equal(-1, gerProspect.MigrarProspectPessoa(70201, "ANA"))
            gerProspect.ExcluirProspect(70201)
            Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM Prospect WHERE Num_ppt = 70201")))
        Finally
            Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgrReset()
        End Try
    End Sub

    ''' <summary>
    ''' A personal document saved with validation (004 GerPessoas.GravarPessoasDoc, as the person import saves the identity
    ''' card) by a user without the right to include in the clients' register is refused, and not written.
    ''' </summary>
    <Fact>
    Public Sub DocumentoDeUsuarioSemPermissaoDeInclusaoRecusado()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (55250, 'Com documento', 0)")
        Dim documento As New Talledex.UAU.Repositorio.PessoasDocInfo()
        documento.CodPes_Doc = 55250 : documento.Tipo_Doc = 1 : documento.Registro_Doc = "5525001"
        Assert.False(New Talledex.UAU.Comp.GerPessoas().GravarPessoasDoc(documento, "SEMDOC55").Sucesso)
        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM PessoasDoc WHERE CodPes_Doc = 55250")))
    End Sub

    ''' <summary>
    ''' A phone checked against the prospect's loaded phones (004 GerProspect.ExisteTelefoneProspectAtual, ValidarTelefoneProspect's
    ''' first check) after a check that matched none of them is still found among them.
    ''' </summary>
    <Fact>
    Public Sub TelefoneDoProprioProspectAchadoDepoisDeUmaConsultaSemAcerto()
        _banco.Executar("INSERT INTO ProspectTel (NumProsp_ptl, DDD_ptl, Fone_ptl) VALUES (89101, '62', '32289101'), (89101, '62', '32289102')")
        Dim gerProspect As New Talledex.UAU.Comp.GerProspect()
        Dim telefones As Talledex.UAU.Repositorio.ProspectTel = gerProspect.ConsultarTelefonePorProspect(89101)
        Assert.False(gerProspect.ExisteTelefoneProspectAtual(telefones, 89101, "0062", "00032289109"))
        Assert.True(gerProspect.ExisteTelefoneProspectAtual(telefones, 89101, "0062", "00032289102"))
    End Sub
End Class
