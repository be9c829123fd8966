' Holds a Double, a TipoDescontoParcela and a Boolean, with no validation attributes.
Namespace UAUApi.Models.Venda
Public Class ConfigEmpresaDescontoPorAntecipacao
    Public Property Porc_des As Double
    Public Property Tipo_des As TipoDescontoParcela
    Public Property HabiteSe_des As Boolean
End Class
End Namespace
