''' <summary>
''' Three report option enumerations; members without explicit values count up from the previous
''' one, so Horista is 5 and ReciboTRCT is 3.
''' </summary>
Public Class EnReport
    Public Enum EnTipoRelatorioReport
        ReciboMensal = 0
        ReciboFerias
        ReciboDiferencaFerias
        ReciboTRCT
    End Enum

    Public Enum EnOrdena
        NomeFuncionario
        Matricula
    End Enum

    Public Enum EnTipoSalarioReport
        Todos = 0
        Mensal
        Quinzenal
        Semanal
        Diario
        Horista
        HoraAula
        Tarefa
        ProLabore
        RPA
    End Enum

End Class
