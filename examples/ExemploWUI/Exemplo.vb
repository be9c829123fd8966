' Example for Talledex.UAU.WUI: the fiscal module's part in choosing a municipality's service code.
' It makes a table of service codes, opens the library's selection dialog with it through
' CodigoServicoMunicipioEvents, does the user's part (after a moment, presses "Selecionar" on the
' row the dialog shows selected) and prints the row the library hands back.
Imports System.Data
Imports Talledex.UAU.WUI

Module Exemplo
    Sub Main()
        Dim dados As New DataTable("CodigoServicoMunicipio")
        dados.Columns.Add("CodServico_csfp", GetType(String))
        dados.Columns.Add("NumCsf_csfp", GetType(Integer))
        dados.Columns.Add("PorcISS_csfp", GetType(Double))
        dados.Columns.Add("NumCid_csfp", GetType(Integer))
        dados.Rows.Add("07.02", 1, 2.5, 3550308)
        dados.Rows.Add("07.05", 2, 5.0, 3550308)

        Dim selecao As New CodigoServicoMunicipioEvents
        Dim usuario As New Timer With {.Interval = 1500}
        AddHandler usuario.Tick,
            Sub()
                For Each janela As Form In Application.OpenForms
                    If TypeOf janela Is CodigoServicoMunicipioForms Then
                        usuario.Stop()
                        Dim grade = CType(janela.Controls.Find("gridCodigoServico", True)(0), DataGridView)
                        Console.WriteLine($"Janela ""{janela.Text}"" aberta com {grade.Rows.Count} códigos de serviço.")
                        CType(janela.Controls.Find("btnSelecionar", True)(0), Button).PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        usuario.Start()
        selecao.Start(dados)

        Dim linha = selecao.LinhaSelecionada
        Console.WriteLine($"Selecionado: código {linha("CodServico_csfp")}, serviço fiscal {linha("NumCsf_csfp")}, ISS {linha("PorcISS_csfp"):0.00} %, cidade {linha("NumCid_csfp")}.")
    End Sub
End Module
