' Forwards the grouped-boleto settings calls to two managers it creates itself. General
' configuration reads go to a GerConfiguracoesUAU, while inserting, fetching and clearing the date
' dictionary go to a GerVenda. No state is kept beyond those two instances, and arguments and
' results pass through unchanged.
Imports Talledex.UAU.ContratosVendas.Proxy
Public Class AgruparProxy
    Implements IAgruparProxy
    Private _gerConfiguracoesUAU As GerConfiguracoesUAU
    Private _gerVenda As GerVenda

    Public Sub New()
        _gerConfiguracoesUAU = New GerConfiguracoesUAU()
        _gerVenda = New GerVenda()
    End Sub

    Public Function ConsultarConfiguracao(configuracao As String) As String Implements IAgruparProxy.ConsultarConfiguracao
        ' Always queries the "ConfGeral" group, passing the caller's key and a fixed -1 as the
        ' third argument.
        Return _gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", configuracao, -1)
    End Function

    Public Sub InserirConfiguracaoGerarBoletoAgrupadoAtualizadas(dicionarioDatas As System.Collections.Generic.Dictionary(Of String, String)) Implements IAgruparProxy.InserirConfiguracaoGerarBoletoAgrupadoAtualizadas
        _gerVenda.InserirConfiguracaoGerarBoletoAgrupadoAtualizadas(dicionarioDatas)
    End Sub

    Public Function BuscarDicionarioConfiguracaoGerarBoletoAgrupadoAtualizadas() As System.Collections.Generic.Dictionary(Of String, String) Implements IAgruparProxy.BuscarDicionarioConfiguracaoGerarBoletoAgrupadoAtualizadas
        Return _gerVenda.BuscarDicionarioConfiguracaoGerarBoletoAgrupadoAtualizadas()
    End Function

    Public Sub LimparConfiguracaoGerarBoletoAgrupadoAtualizadas() Implements IAgruparProxy.LimparConfiguracaoGerarBoletoAgrupadoAtualizadas
        _gerVenda.LimparConfiguracaoGerarBoletoAgrupadoAtualizadas()
    End Sub

End Class
