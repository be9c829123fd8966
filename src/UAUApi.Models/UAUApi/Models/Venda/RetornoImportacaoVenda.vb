' Pairs a RetornoImportacaoVendaXml, which carries an integer Status and a Mensagem text, with a
' list of Venda objects.
Namespace UAUApi.Models.Venda
Public Class RetornoImportacaoVenda
    Public Sub New()
    End Sub

    Public Property retornoImportacaoVendaXml As RetornoImportacaoVendaXml
    Public Property listaVenda As List(Of Venda)


End Class

Public Class RetornoImportacaoVendaXml
    Public Sub New()
    End Sub

    Public Property Status As Integer
    Public Property Mensagem As String


End Class
End Namespace
