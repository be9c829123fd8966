Imports UAUApi.Tests

''' <summary>
''' Example of the UAUApi.Client library (033): starts UAUApi with its database stand-in as the tests start it (their
''' ApiFixture, behind the tests' own start), writes a work and a budget's service line, reads them back through the
''' client's wsObras and wsOrcamento and prints the rows the client hands back.
''' </summary>
Module Exemplo
    Sub Main()
        Using api As New ApiFixture()
            api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (1, 'EX01', 'Residencial Exemplo')")
            api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Descr_pla) VALUES (1, 'EX01', 1, 'S1', '01', 120, 'Alvenaria de vedação')")

            Dim obras = api.ClienteDaBiblioteca(Function(uri, token) New UAUApi.Client.wsObras.wsObras(uri, token))
            Imprimir("wsObras.ConsultarObraPorChave(1, ""EX01"")", obras.ConsultarObraPorChave(1, "EX01"), "Cod_obr", "Descr_obr")

            Dim orcamento = api.ClienteDaBiblioteca(Function(uri, token) New UAUApi.Client.wsModeloVenda.wsOrcamento(uri, token))
            Imprimir("wsOrcamento.ConsultarServicoOrcamentoPorChave(1, ""EX01"", 1, ""01"", ""S1"")",
                     orcamento.ConsultarServicoOrcamentoPorChave(1, "EX01", 1, "01", "S1"), "Serv_pla", "Descr_pla", "Qdade_pla")
        End Using
    End Sub

    Private Sub Imprimir(chamada As String, dados As DataSet, ParamArray colunas As String())
        Console.WriteLine(chamada)
        For Each linha As DataRow In dados.Tables(0).Rows
            Console.WriteLine("  " & String.Join(" | ", colunas.Select(Function(c) $"{c}={linha(c)}")))
        Next
    End Sub
End Module
