' Each property carries Required, and the Validator attribute also links
' EvolucaoSaldoDevedorRequestValidation for FluentValidation rules.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(EvolucaoSaldoDevedorRequestValidation))>
Public Class EvolucaoSaldoDevedorRequest
    <System.ComponentModel.DataAnnotations.Required>
    Public Property codigoEmpresa As Short
    <System.ComponentModel.DataAnnotations.Required>
    Public Property codigoObra As String
    <System.ComponentModel.DataAnnotations.Required>
    Public Property numeroVenda As Integer
    ''' <summary>
    ''' This is a Byte, so a bound value must fit in 0 to 255.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.Required>
    Public Property tipoRelatorio As Byte
End Class
End Namespace
