Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DiarioEquipamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An equipment's diary entries of a period are those that left within it, up to the whole of its last day.</summary>
    <Fact>
    Public Sub DiarioDoPeriodoTrazAsSaidasDentroDele()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (1400, 'Operador')")
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat) VALUES (1400, 1400, 'DE1')")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ) VALUES (1400, 0)")
        api.Executar("INSERT INTO DiarioEquipamento (NumPatEqu_DiaEqu, NumSeq_DiaEqu, DataSaida_DiaEqu, CodOperador_DiaEqu) VALUES " &
            "(1400, 1, '2024-02-28 08:00', 1400), (1400, 2, '2024-03-01 08:00', 1400), (1400, 3, '2024-03-31 17:00', 1400), (1400, 4, '2024-04-02 08:00', 1400)")

        Dim linhas = JArray.Parse(api.Postar("DiarioEquipamento/ConsultarDadosPorCodigoEPeriodo", "{""codigo"":1400,""periodo_de"":""2024-03-01"",""periodo_ate"":""2024-03-31"",""operador"":-1}"))(0)("DiarioEquipamento").Skip(1)
        Assert.Equal({2, 3}, linhas.Select(Function(l) CInt(l("NumSeq_DiaEqu"))).OrderBy(Function(n) n))
    End Sub
End Class
