Imports SAT.Model.Util

Namespace UAUApi.Models.ModeloVenda
''' <summary>
''' Classe de request do serviço ConsultarModeloPorChave
''' </summary>
''' <remarks></remarks>
Public Class ConsultarParcelasModeloVendaTipoParcRequest

    Public Property nummodelo_venda As Integer
    ''' <summary>
    ''' No attributes; an unset filter holds the enum's zero value.
    ''' </summary>
    Public Property tipo_parcelamento As TipoParcelamentoModeloVenda

End Class
End Namespace
