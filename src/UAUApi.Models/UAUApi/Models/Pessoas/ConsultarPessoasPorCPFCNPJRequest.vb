' Holds a required CPF/CNPJ string and a status enum, both marked for data-annotation validation.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
    Public Class ConsultarPessoasPorCPFCNPJRequest
        <Required()>
        Public Property cpf_cnpj As String

        ''' <summary>
        ''' Required never fails on a value-type enum, so an omitted status becomes its zero value.
        ''' </summary>
        <Required()>
        Public Property status As EnumStatus
    End Class
End Namespace
