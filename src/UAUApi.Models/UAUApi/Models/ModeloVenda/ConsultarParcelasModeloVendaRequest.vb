Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ModeloVenda

''' <summary>
''' Classe de request do serviço ConsultarModeloPorChave
''' </summary>
''' <remarks></remarks>
Public Class ConsultarParcelasModeloVendaRequest
    ''' <summary>
    ''' Required cannot fail on an Integer; zero still passes validation.
    ''' </summary>
    <Required>
    Public Property nummodelo_venda As Integer
End Class
End Namespace
