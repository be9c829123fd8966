Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ModeloVenda
''' <summary>
''' Classe de request do serviço de consulta de modelo de venda
''' </summary>
''' <remarks></remarks>
Public Class ConsultarModeloDeVendaPorChaveRequest
    ''' <summary>
    ''' No validation attribute; an unset key stays zero.
    ''' </summary>
    Public Property nummodelo_venda As Integer

End Class
End Namespace
