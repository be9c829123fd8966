' A person's complete data (004 GerPessoas, used by the sales manager) as the tables "Pessoas" and
' "PesTel", read from the entities' recordsets into a DataSet on the stand-in.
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
End Class
