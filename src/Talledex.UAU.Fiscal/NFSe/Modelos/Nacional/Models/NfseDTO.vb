' Plain data holder grouping an XML string, the RPS and NF numbers, and a national NFSe key.
Namespace NFSe.Modelos.Nacional.Models

    Public Class NfseDTO

        Public Property ArquivoXML As String
        Public Property NumeroRPS As Integer
        Public Property NumeroNF As Integer
        Public Property ChaveNFSeNacional As String

    End Class

End Namespace
