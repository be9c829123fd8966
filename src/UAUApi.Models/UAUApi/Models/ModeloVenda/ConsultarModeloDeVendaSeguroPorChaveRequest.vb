Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ModeloVenda
''' <summary>
''' Classe de validação para o serviço de Consulta de Planos de Seguro do Modelo de Venda
''' </summary>
''' <remarks></remarks>
Public Class ConsultarModeloDeVendaSeguroPorChaveRequest
    ''' <summary>
    ''' An Integer is never Nothing, so Required accepts zero here.
    ''' </summary>
    <Required>
    Public Property nummodelo_venda As Integer
End Class
End Namespace
