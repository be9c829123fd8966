' Response giving one installment's preferred receiving method before and after a change, each as
' a code with a description, alongside the fields that locate the installment.
Namespace UAUApi.Models.Recebiveis
Public Class MeioPreferencialRecebimentoResponse
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property Venda As Integer
    Public Property NumeroParcela As Integer
    Public Property NumeroParcelaGeral As Integer
    Public Property TipoParcela As String
    Public Property MeioPreferencialRecebido As Integer
    Public Property MeioPreferencialRecebidoAnterior As Integer
    Public Property DescricaoMeioPreferencialRecebidoAnterior As String
    Public Property MeioPreferencialRecebidoAtual As Integer
    Public Property DescricaoMeioPreferencialRecebidoAtual As String
End Class
End Namespace
