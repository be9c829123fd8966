' Exposes GerPropostaVenda through IPropostaVendaProxy. The constructor creates one read-only
' GerPropostaVenda, and each member forwards to the matching manager method without changing
' arguments or results. Updated dates travel as a dictionary of string keys to string values, both
' inbound and outbound.
Namespace ProxyComponentes.PropostaVendaProxy
    Friend Class PropostaVendaProxy
        Implements Global.UAU.Recebimentos.Proxy.IPropostaVendaProxy

        ''' <summary>
        ''' ReadOnly fixes the manager after construction, so all three members act on the same
        ''' object.
        ''' </summary>
        Private ReadOnly _gerPropostaVenda As GerPropostaVenda

        Sub New()
            Me._gerPropostaVenda = New GerPropostaVenda()
        End Sub

        Public Sub InserirDatasAtualizadas(dicionarioDatas As Generic.Dictionary(Of String, String)) Implements Global.UAU.Recebimentos.Proxy.IPropostaVendaProxy.InserirDatasAtualizadas
            Me._gerPropostaVenda.InserirDatasAtualizadas(dicionarioDatas)
        End Sub

        Public Function BuscarDicionarioDatasAtualizadas() As Generic.Dictionary(Of String, String) Implements Global.UAU.Recebimentos.Proxy.IPropostaVendaProxy.BuscarDicionarioDatasAtualizadas
            Return Me._gerPropostaVenda.BuscarDicionarioDatasAtualizadas()
        End Function

        Public Function NaoAtualizarDataProposta() As Boolean Implements Global.UAU.Recebimentos.Proxy.IPropostaVendaProxy.NaoAtualizarDataProposta
            Return Me._gerPropostaVenda.NaoAtualizarDataProposta()
        End Function
    End Class

End Namespace
