' Request model holding a company code, a code string, a sale number and a Boolean flag, each
' marked Required for data-annotation validation.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda
<Validator(GetType(AprovDesaprovReneg))>
Public Class AprovDesaprovReneg

    <Required()> Public Property codEmpresa As Short
    <Required()> Public Property codObra As String
    <Required()> Public Property numVenda As Integer
    <Required()> Public Property aprovDesaprov As Boolean

End Class
End Namespace
