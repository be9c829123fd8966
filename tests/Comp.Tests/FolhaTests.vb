' A month's movement of an employee split among sites (004 GerMovFunc): the entry (MovFunc) holds the sum of its
' site rows (MovFuncObra), rebuilt each time a site row is written.
<Collection("Banco")>
Public Class FolhaTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    ''' <summary>
    ''' A site row written beside one of another week (GerMovFunc.InserirMovFuncObra, the save behind the route
    ''' Folha/GravarMovimentacaoMensalObra, whose rubric lookup needs a view the stand-in lacks) leaves the entry with the
    ''' sum of both rows: 8 in week 1 on one site and 4 in week 0 on another give 12.
    ''' </summary>
    <Fact>
    Public Sub EntradaSomaAsObrasDeSemanasDiferentes()
        _banco.Executar("INSERT INTO MovFunc (NumCapRH_MovF, Num_MovF, MesMov_MovF, SemanaMov_MovF, TipoMov_MovF, CodProvDesc_MovF, Qtde_MovF, QtdeReal_MovF, Valor_MovF) " &
                        "VALUES (27800, 1, '2024-05-01', 1, 2, 27800, 8, 8, 0)")
        _banco.Executar("INSERT INTO MovFuncObra (Empresa_MovFObra, Obra_MovFObra, NumCapRH_MovFObra, NumMovFunc_MovFObra, SemanaMov_MovFObra, TipoMov_MovFObra, Qtde_MovFObra, Valor_MovFObra) " &
                        "VALUES (27800, 'F278A', 27800, 1, 1, 2, 8, 0)")
        Dim ger As New Talledex.UAU.Comp.GerMovFunc()

        ger.InserirMovFuncObra(ger.PreencheInfoMovFuncObra(27800, 1, 27800, "F278B", 0, 2, 4, 0, "TESTE"))

        Dim entrada As New Talledex.UAU.Repositorio.MovFunc
        Assert.True(entrada.LoadByPrimaryKey(27800, 1))
        Assert.Equal(12.0, entrada.Qtde_MovF)
    End Sub

    ''' <summary>
    ''' Copying back to the general catalogue a rubric the catalogue no longer has (GerProventoDesconto.CopiarProvDescParaGeral,
    ''' which no route of the API reaches) is refused with a message and closes the transaction it opened: a prospect
    ''' deleted next on the same thread is gone for another connection.
    ''' </summary>
    <Fact>
    Public Sub CopiaParaOGeralRecusadaNaoDeixaATransacaoAberta()
        _banco.Executar("INSERT INTO ProvDesc (CodProvDesc_PD, Descricao_PD, Tipo_PD) VALUES (23890, 'Rubrica 23890', 'P')")
        _banco.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt) VALUES (23890, 'Prospect 23890', 0)")
        Dim lista As New Talledex.UAU.Repositorio.ProvDesc
        lista.LoadByPrimaryKey(23890)
        _banco.Executar("DELETE FROM ProvDesc WHERE CodProvDesc_PD = 23890")
        Try
            Dim resultado = New Talledex.UAU.Comp.GerProventoDesconto().CopiarProvDescParaGeral(lista, "ANA")
            Assert.False(resultado.Sucesso)
            Assert.Equal("Não foi encontrado o provento/desconto 23890", resultado.Mensagem)

            Call New Talledex.UAU.Comp.GerProspect().ExcluirProspect(23890)
            Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM Prospect WHERE Num_ppt = 23890")))
        Finally
            Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgrReset()
        End Try
    End Sub
End Class
