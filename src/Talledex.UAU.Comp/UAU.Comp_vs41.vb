''' <summary>
''' Holds fractional unworked and allocated day counts for one Num_CapRH.
''' </summary>
Public Class DTODiasNaoTrabalhadosEAlocados

#Region "Propriedades"
    Public Property DiasNaoTrab As Double
    Public Property Num_CapRH As Integer
    Public Property DiasAloc As Double
#End Region

End Class
