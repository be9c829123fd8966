' Carries the reprinted boleto load as an XmlDocument rather than as typed objects.
Namespace UAUApi.Models.BoletoOffline
Public Class AtualizaDadosBoletosReimpressosRequest
    Public Property cargade_boletos As System.Xml.XmlDocument
End Class
End Namespace
