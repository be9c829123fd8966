' Pairs a material item number with the applied quantity, as listed in progress requests.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAUApi.Models.AcompanhamentosServicos

Namespace UAUApi.Models.AcompanhamentosServicos
Public Class QtdAplicadaPorMaterial


    Public Property itemMaterial As Integer

    Public Property QtdeAplicada As Double

End Class
End Namespace
