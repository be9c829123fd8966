' Exposes bank integration lookups and consent operations through IBancoIntegracaoProxy by
' delegating every call to the element at index 0 of SuporteNetSite.AtuAutomatica, passing
' arguments and results through unchanged. The class is Friend, so only code in this assembly can
' create it.
Imports Talledex.UAU.Cobranca.Services.Interfaces.Bancario
Imports Talledex.UAU.Comp.AtualizacaoAutomatica

Namespace ProxyComponentes.GestaoCobranca
	Friend Class BancoIntegracaoProxy
		Implements IBancoIntegracaoProxy

		Public Function ObterDadosBanco(codBanco As Integer, ambienteProducao As Byte) As String Implements IBancoIntegracaoProxy.ObterDadosBanco
			Return SuporteNetSite.AtuAutomatica(0).ConsultarIntegracaoBanco(codBanco, ambienteProducao)
		End Function

		Public Function ConsultarCallbackConsentimento(codEmpresa As Integer, codBanco As Integer, numPadraoCobranca As Integer) As String Implements IBancoIntegracaoProxy.ConsultarCallbackConsentimento
			Return SuporteNetSite.AtuAutomatica(0).ConsultarCallbackConsentimento(codEmpresa, codBanco, numPadraoCobranca)
		End Function

		Public Function ExcluirConsentimento(codEmpresa As Integer, codBanco As Integer, numPadraoCobranca As Integer) As Boolean Implements IBancoIntegracaoProxy.ExcluirConsentimento
			Return SuporteNetSite.AtuAutomatica(0).ExcluirConsentimento(codEmpresa, codBanco, numPadraoCobranca)
		End Function
	End Class
End Namespace
