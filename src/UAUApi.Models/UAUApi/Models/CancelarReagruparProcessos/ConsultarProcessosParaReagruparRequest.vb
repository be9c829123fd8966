Namespace UAUApi.Models.CancelarReagruparProcessos
''' <summary>
''' Unlike the other requests in this namespace, takes an Integer empresas and a String obra
''' separately rather than one combined empresas_obras string.
''' </summary>
Public Class ConsultarProcessosParaReagruparRequest
    Public Property empresas As Integer
    Public Property obra As String
    Public Property ordem_compra As Integer
End Class
End Namespace
