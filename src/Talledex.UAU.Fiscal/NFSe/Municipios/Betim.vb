' Supplies Betim's settings to the Ginfes-based NFS-e layer as fixed values: the display name, the
' verification site, the RPS notice text and the CEP range. The constructor only forwards the
' homologation flag to Ginfes, so no endpoint address is chosen here.
Imports Talledex.UAU.Fiscal.NFSe.Modelos

Namespace NFSe.Municipios
	Public Class Betim
		Inherits Ginfes

		Public Sub New(ByVal SistemaEmHomologacao As Boolean)
			MyBase.new(SistemaEmHomologacao)
		End Sub

		Public Overrides ReadOnly Property NomeMunicipio As String
			Get

				Return "de Betim"

			End Get
		End Property

		Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
			Get
				Return "http://betim.ginfes.com.br/"
			End Get
		End Property

		Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
			' Both arguments are ignored, and an empty string comes back for every link mode.
			Return ""
		End Function

		Public Overrides Function LegislacaoRpsMunicipio() As String
			Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
		End Function

		Public Overrides Function FaixaCepInicialMunicipio() As String()
			' This is an eight-digit CEP without a hyphen, and it is the only range: 32600001 to
			' 32699999, matching the single entry of FaixaCepFinalMunicipio.
			Return New String() {"32600001"}
		End Function

		Public Overrides Function FaixaCepFinalMunicipio() As String()
			Return New String() {"32699999"}
		End Function
	End Class

End Namespace
