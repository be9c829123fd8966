' Holds a single Date so that a month value travels as an object.
Namespace IntegracaoMobileAPI.Planejamento.DTOs
    Public Class MesVoltaObra
        Public Property Mes As Date
    End Class

End Namespace
