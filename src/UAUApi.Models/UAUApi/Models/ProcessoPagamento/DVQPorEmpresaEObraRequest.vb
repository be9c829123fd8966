' Filter and paging input for listing DVQs by company and work site, plus optional search fields.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    Public Class DVQPorEmpresaEObraRequest
        Public Property login_usuario As String
        Public Property empresa_obras As String
        Public Property departamento As String
        Public Property cargo As String
        ''' <summary>
        ''' No attributes are applied, so omitted Page and PageSize stay 0 and any range check is
        ''' left to the consumer.
        ''' </summary>
        Public Property Page As Integer
        Public Property PageSize As Integer

        Public Property numeroproc As Integer
        Public Property fornecedor As String
        ''' <summary>
        ''' Integer filters default to 0 when not supplied, so 0 cannot be told apart from an absent
        ''' value.
        ''' </summary>
        Public Property notafiscal As Integer
        Public Property StatusDVQ As String
        Public Property inicial As String
        Public Property final As String
    End Class
End Namespace
