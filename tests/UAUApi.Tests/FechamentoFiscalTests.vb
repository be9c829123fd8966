<Collection("Api")>
Public Class FechamentoFiscalTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A month's closing blocks the cash of every day of that month, not of the next month.</summary>
    <Fact>
    Public Sub FechamentoMensalBloqueiaOCaixaDoMes()
        api.Executar("INSERT INTO FechaFiscal (Empresa_Fef, Tipo_Fef, Data_Fef, Status_Fef, ContabilSocietario_fef, EncerramentoAtividade_fef) VALUES (7000, 1, '2024-05-31', 1, 0, 0)")

        For Each caso In {({"2024-05-10", "true"}), ({"2024-06-10", "false"})}
            Dim fechado = api.Postar("FechamentoFiscal/FechouCaixaContabil", "{""data_fechamento"":""" & caso(0) & """,""tipo_fechamento"":0,""codigo_empresa"":7000," &
                """data_anterior"":""" & caso(0) & """,""tipofechamento_contabilidade"":0}")
            Assert.Equal(caso(1), fechado)
        Next
    End Sub
End Class
