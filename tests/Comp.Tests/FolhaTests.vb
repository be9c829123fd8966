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
End Class
