' Holds the integer Codigo a lookup request must supply, marked Required.
Imports System.ComponentModel.DataAnnotations


Namespace UAUApi.Models.GrauParentesco
Public Class ConsultarGrauParentescoPorChave

    <Required>
    Public Property Codigo As Integer

End Class
End Namespace
