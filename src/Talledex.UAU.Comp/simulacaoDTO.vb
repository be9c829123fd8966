''' <summary>
''' Carries the totals, discount, origin and approval data of one simulation and holds no logic;
''' Aprovada_Sml is typed Object, so it accepts a value of any type, including Nothing.
''' </summary>
Public Class SimulacaoDTO
    Public Property SubTotal As Double
    Public Property Desconto As Double
    Public Property Origem As String
    Public Property DescOrigem As String
    Public Property NumeroSimulacao As Integer
    Public Property DifAliqICMS As Double
    Public Property ValorTransporte As Double
    Public Property TotalComDifICMS As Double
    Public Property Total As Double
    Public Property AprovacaoSeqUsuario As Integer
    Public Property ConfirmacaoSmlAuto As Byte
    Public Property Aprovada_Sml As Object
    Public Property NumCond_Sml As Byte
End Class
