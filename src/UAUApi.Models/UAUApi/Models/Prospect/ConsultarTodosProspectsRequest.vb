' Request model with an EnumOpcaoConsTodosProsp option, a string prospect code and an integer
' codigoVendedor, checked by a FluentValidation validator class.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Prospect
<Validator(GetType(ConsultarTodosProspectsRequestValidation))>
Public Class ConsultarTodosProspectsRequest
    Public Property enumOpcaoTodos As EnumOpcaoConsTodosProsp
    Public Property codigoProspect As String
    Public Property codigoVendedor As Integer
End Class
End Namespace
