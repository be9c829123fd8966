' Carries an Int16 empresa, a String obra and an Int32 num_proposta, with no validation.
Namespace UAUApi.Models.Proposta
Public Class ConsultarPropostaBlocoRequest
    Public Property empresa As Int16
    Public Property obra As String
    Public Property num_proposta As Int32
End Class
End Namespace
