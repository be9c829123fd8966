''' <summary>
''' Event arguments holding an event type, a note, a data row, an action and a scheduling code, each
''' set through properties after the parameterless constructor.
''' </summary>
Public Class DadosEvento
    Inherits EventArgs

    Public Overloads Property TipoEvento As Enumeradores.TipoEventoInfoUAU
    Public Property Observacao As String
    Public Overloads Property dadosConsulta As DataRow
    Public Overloads Property Acao As Enumeradores.AcaoAtendimento
    Public Overloads Property CodAgendamento As Integer

    Public Sub New()

End Sub

End Class
