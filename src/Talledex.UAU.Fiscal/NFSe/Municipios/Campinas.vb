' Configures the IMA ABRASF 2.03-based NFS-e layer for Campinas - SP. The constructor selects the
' production or homologation SOAP endpoint, and the remaining members return fixed values for the
' CEP range, RPS notice, access link and names.
Imports Talledex.UAU.Fiscal.NFSe.Modelos

Namespace NFSe.Municipios
	Public Class Campinas
		Inherits ImaAbrasf203

		Private Const URLProducao As String = "https://novanfse.campinas.sp.gov.br/notafiscal-abrasfv203-ws/NotaFiscalSoap?wsdl"
		Private Const URLHomologacao As String = "https://homol-rps.ima.sp.gov.br/notafiscal-abrasfv203-ws/NotaFiscalSoap?wsdl"

		Public Sub New(SistemaEmHomologacao As Boolean)
			' Both URLs end in ?wsdl, so the base class receives the WSDL address rather than the
			' bare service path.
			MyBase.new(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)
		End Sub

		Public Overrides Function FaixaCepFinalMunicipio() As String()
			Return New String() {"13139999"}
		End Function

		Public Overrides Function FaixaCepInicialMunicipio() As String()
			Return New String() {"13000001"}
		End Function

		Public Overrides Function LegislacaoRpsMunicipio() As String
			' The notice names the city and state instead of using the generic wording of the
			' Ginfes and Simpliss cities.
			Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município de Campinas - SP, conforme a Lei vigente. Consulte a conversão deste documento em nota eletrônica pelo site da NFS-e de Campinas - SP"
		End Function
		Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String

			Return ""

		End Function

		Public Overrides ReadOnly Property NomeMunicipio As String
			Get
				' The name includes the state suffix, unlike the other municipality names.
				Return "de Campinas - SP"
			End Get
		End Property

		Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
			Get
				Return ""
			End Get
		End Property

	End Class
End Namespace
