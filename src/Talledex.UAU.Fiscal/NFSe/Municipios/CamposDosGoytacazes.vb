' Gives the Ginfes-based NFS-e layer its Campos dos Goytacazes settings as fixed values. It has
' the same shape as Betim and differs only in name, verification site and CEP range, and its
' constructor forwards just the homologation flag.
Imports Talledex.UAU.Fiscal.NFSe.Modelos

Namespace NFSe.Municipios
	Public Class CamposDosGoytacazes
		Inherits Ginfes

		Public Sub New(ByVal SistemaEmHomologacao As Boolean)
			MyBase.new(SistemaEmHomologacao)
		End Sub

		Public Overrides ReadOnly Property NomeMunicipio As String
			Get

				Return "de Campos dos Goytacazes"

			End Get
		End Property

		Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
			Get
				Return "http://goytacazes.ginfes.com.br/"
			End Get
		End Property

		Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
			' The recordset and link mode are ignored, and an empty string is returned in every
			' case.
			Return ""
		End Function

		Public Overrides Function LegislacaoRpsMunicipio() As String
			Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
		End Function

		Public Overrides Function FaixaCepFinalMunicipio() As String()
			' This pairs with FaixaCepInicialMunicipio to form the single range 28000001–28099999.
			Return New String() {"28099999"}
		End Function

		Public Overrides Function FaixaCepInicialMunicipio() As String()
			Return New String() {"28000001"}
		End Function
	End Class

End Namespace
