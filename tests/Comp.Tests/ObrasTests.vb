' The template structure of the works groups (025 GerParametrizacoesGrupo) on the stand-in: each service
' row takes the number the database gives it, and its materials are tied to that number.
<Collection("Banco")>
Public Class ObrasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub MateriaisDoServicoPadraoFicamComONumeroDadoAoServico()
        Using grupos As New Talledex.UAU.Obras.GerParametrizacoesGrupo
            For Each servico In {"S01", "S02"}
                Dim servicoPadrao As New Talledex.UAU.Repositorio.PlanTotalPadraoInfo With {.NumPpl_plt = 5, .Item_plt = "01", .Serv_plt = servico}
                grupos.GravarServicoInsumoEstruturaPadrao(servicoPadrao, New List(Of Talledex.UAU.Repositorio.PlanInsumoPadraoInfo) From {
                    New Talledex.UAU.Repositorio.PlanInsumoPadraoInfo With {.CodIns_pi = "I" & servico, .NumPpl_pi = 99, .Unid_pi = "m2", .UsrAlt_pi = "ana", .DataAlt_pi = Date.Today}})
            Next
        End Using

        Dim ligados As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT CodIns_pi, Serv_plt, NumPpl_pi FROM PlanInsumoPadrao INNER JOIN PlanTotalPadrao ON Num_plt = NumPlt_pi ORDER BY CodIns_pi", _banco.Conexao)
            adaptador.Fill(ligados)
        End Using
        Assert.Equal({"IS01 S01 5", "IS02 S02 5"}, ligados.Rows.Cast(Of DataRow)().Select(Function(r) $"{r(0)} {r(1)} {r(2)}"))
    End Sub
End Class
