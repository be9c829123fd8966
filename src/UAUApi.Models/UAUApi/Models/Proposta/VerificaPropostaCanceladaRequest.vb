Namespace UAUApi.Models.Proposta
Public Class VerificaPropostaCanceladaRequest
    Public Property empresa As Int16
    Public Property obra As String
    ''' <summary>
    ''' Int32 is never Nothing, so an unset proposal number reads as 0.
    ''' </summary>
    Public Property num_proposta As Int32
End Class
End Namespace
