' Configures the Simpliss-based NFS-e layer for Blumenau with fixed values for the name,
' verification site, RPS notice and CEP range. Unlike the Ginfes cities, its constructor picks the
' web service address itself and passes it after the homologation flag. The class is declared
' Friend, so it is visible only inside this assembly.
Imports Talledex.UAU.Fiscal.NFSe.Modelos

Namespace NFSe.Municipios
	Friend Class Blumenau
		Inherits Simpliss

		Private Const URLProducao As String = ""
		Private Const URLHomologacao As String = "https://producaorestrita.simplissweb.com.br"

		Public Sub New(ByVal SistemaEmHomologacao As Boolean)
			' IIf evaluates both constants and returns Object, which is converted implicitly to
			' the String the base constructor takes.
			MyBase.New(SistemaEmHomologacao, IIf(SistemaEmHomologacao, URLHomologacao, URLProducao))
		End Sub

		Public Overrides ReadOnly Property NomeMunicipio As String
			Get
				Return "de Blumenau"
			End Get
		End Property

		Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
			Get
				Return "http://www.simpliss.com.br/"
			End Get
		End Property

		Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
			Return ""
		End Function

		Public Overrides Function LegislacaoRpsMunicipio() As String
			Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
		End Function

		Public Overrides Function FaixaCepFinalMunicipio() As String()
			Return New String() {"89079999"}
		End Function

		Public Overrides Function FaixaCepInicialMunicipio() As String()
			Return New String() {"89000001"}
		End Function
	End Class
End Namespace
