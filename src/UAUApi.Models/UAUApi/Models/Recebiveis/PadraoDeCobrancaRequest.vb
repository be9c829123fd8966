' Request that carries IdEmpresa and NumPadraoCobranca, with its Validator attribute pointing
' FluentValidation to PadraoDeCobrancaRequestValidation.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Recebiveis
    <Validator(GetType(PadraoDeCobrancaRequestValidation))>
    Public Class PadraoDeCobrancaRequest
        <Required>
        Public Property IdEmpresa As Integer
        Public Property NumPadraoCobranca As Integer
    End Class
End Namespace
