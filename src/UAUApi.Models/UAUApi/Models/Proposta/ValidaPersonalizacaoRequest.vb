' Groups four Integer identifiers with the usuario and erro strings, and every property is public
' and unvalidated.
Namespace UAUApi.Models.Proposta
Public Class ValidaPersonalizacaoRequest
    ''' <summary>
    ''' empresa is an Integer here, while several sibling requests type empresa as Int16.
    ''' </summary>
    Public Property empresa As Integer
    Public Property cod_produto As Integer
    Public Property cod_person As Integer
    Public Property cod_vendedor As Integer
    Public Property usuario As String
    Public Property erro As String
End Class
End Namespace
