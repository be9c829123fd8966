' Request model for a planning disbursement query, holding Empresa, Obra and the month range
' MesInicial to MesFinal as strings; each field is Required, and the Validator attribute names its
' FluentValidation class.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(ConsultarDesembolsoPlanejamentoValidation))>
    Public Class ConsultarDesembolsoPlanejamento
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        <Required>
        Public Property MesInicial As String
        <Required>
        Public Property MesFinal As String
    End Class
End Namespace
