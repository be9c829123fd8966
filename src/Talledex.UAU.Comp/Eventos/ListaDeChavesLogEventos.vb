' Supplies the list of event-log keys, which starts with only "venda".
Namespace Eventos
Public Class ListaDeChavesLogEventos

    Public Property Chaves As List(Of String)

    Public Sub New()
        Chaves = New List(Of String)

        Chaves.Add("venda")

    End Sub

End Class
End Namespace
