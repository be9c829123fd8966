''' <summary>
''' Property holder for an extraction event; only InconsistenciaEvento may be empty.
''' </summary>
Public Class EventosExtracao

    Public Property CodigoEvento As Integer
    Public Property QueryEvento As String
    Public Property TipoEvento As Byte
    Public Property InconsistenciaEvento As Integer?
    Public Property CodigoEvPayload As Integer

End Class
