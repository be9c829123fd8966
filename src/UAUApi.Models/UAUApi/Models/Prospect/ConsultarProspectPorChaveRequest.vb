' Request model carrying one required integer prospect code, with a FluentValidation validator
' class attached through the Validator attribute.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Prospect
<Validator(GetType(ConsultaProspectParametrosRequestValidation))>
Public Class ConsultarProspectPorChaveRequest
    <Required>
    Public Property codigoProspect As Integer
End Class
End Namespace
