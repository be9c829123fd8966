Namespace Importacao
''' <summary>
''' Retorno de Importação de Venda com o XML 
''' e o objeto de Venda mapeado.
''' </summary>
Public Class RetornoImportacaoVenda

    ''' <summary>
    ''' No constructor sets any property, so venda, retornoImportacaoVendaXml and listaVenda are
    ''' Nothing until assigned.
    ''' </summary>
    Private _venda As ObjetosDeNegocio.Venda.Venda
    ''' <summary>
    ''' Venda do retorno com o novo mapeamento
    ''' </summary>
    Public Property venda() As ObjetosDeNegocio.Venda.Venda
        Get
            Return _venda
        End Get
        Set(value As ObjetosDeNegocio.Venda.Venda)
            _venda = value
        End Set
    End Property

    Private _retornoImportacaoVendaXml As RetornoImportacaoVendaXml
    ''' <summary>
    ''' Retorno com o XML, Mensagens e Inconsistencias na importação de venda
    ''' </summary>
    Public Property retornoImportacaoVendaXml() As RetornoImportacaoVendaXml
        Get
            Return _retornoImportacaoVendaXml
        End Get
        Set(value As RetornoImportacaoVendaXml)
            _retornoImportacaoVendaXml = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from venda; setting either one does not change the other.
    ''' </summary>
    Private _listaVenda As List(Of ObjetosDeNegocio.Venda.Venda)
    ''' <summary>
    ''' Venda do retorno com o novo mapeamento
    ''' </summary>
    Public Property listaVenda() As List(Of ObjetosDeNegocio.Venda.Venda)
        Get
            Return _listaVenda
        End Get
        Set(value As List(Of ObjetosDeNegocio.Venda.Venda))
            _listaVenda = value
        End Set
    End Property
End Class
End Namespace
