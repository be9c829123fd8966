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

    ''' <summary>
    ''' A company whose activities were closed for good (encerramento) is blocked on any date for that kind of
    ''' closing (societário, 1) but not for the other; a date before a closed month is blocked through the
    ''' previous date; a company code of 0 is blocked.
    ''' </summary>
    <Fact>
    Public Sub EncerramentoDataAnteriorEEmpresaZeroBloqueiam()
        api.Executar("INSERT INTO FechaFiscal (Empresa_Fef, Tipo_Fef, Data_Fef, Status_Fef, ContabilSocietario_fef, EncerramentoAtividade_fef) VALUES (31200, 2, '2020-12-31', 1, 1, 1), (31201, 1, '2024-05-31', 1, 0, 0)")
        Dim fechou = Function(empresa As Integer, data As String, anterior As String, tipo As Integer) api.Postar("FechamentoFiscal/FechouCaixaContabil",
            $"{{""data_fechamento"":""{data}"",""tipo_fechamento"":0,""codigo_empresa"":{empresa},""data_anterior"":""{anterior}"",""tipofechamento_contabilidade"":{tipo}}}")

        Assert.Equal({"true", "false", "true", "false", "true"}, {fechou(31200, "2030-01-10", "2030-01-10", 1), fechou(31200, "2030-01-10", "2030-01-10", 0),
                     fechou(31201, "2024-07-10", "2024-05-10", 0), fechou(31201, "2024-07-10", "2024-07-01", 0), fechou(0, "2024-07-10", "2024-07-10", 0)})
    End Sub
End Class
