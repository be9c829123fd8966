' Groups empresa, produto, personalizacao and tipo_pessoa as settable properties, with no checks.
Namespace UAUApi.Models.Proposta
Public Class BuscarProprietariosPorPersonalizacaoTipoPesRequest
    Public Property empresa As Integer
    Public Property produto As String
    Public Property personalizacao As String
    ''' <summary>
    ''' As a Byte, tipo_pessoa can only hold values from 0 through 255.
    ''' </summary>
    Public Property tipo_pessoa As Byte
End Class
End Namespace
