' Configures the ISSNet Online 2.04-based NFS-e layer for Brasília. The constructor chooses
' between the production and homologation endpoints, and the other members return a fixed name,
' verification page, RPS notice and CEP ranges; it is the only city here with two ranges.
Imports Talledex.UAU.Fiscal.NFSe.Modelos

Namespace NFSe.Municipios
	Public Class Brasilia
		Inherits IssNetOnLine204

		Private Const URLProducao As String = "https://df.issnetonline.com.br/webservicenfse204/nfse.asmx"
		Private Const URLHomologacao As String = "https://www.issnetonline.com.br/homologaabrasf/webservicenfse204/nfse.asmx"

		Public Sub New(ByVal SistemaEmHomologacao As Boolean)
			' The URL comes first and the flag second, the reverse of the order in the Simpliss
			' constructor call.
			MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)

		End Sub

		Public Overrides ReadOnly Property NomeMunicipio As String
			Get
				Return "de Brasília"
			End Get
		End Property

		Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
			Get
				Return "https://iss.fazenda.df.gov.br/online/NotaDigital/VerificaAutenticidade.aspx"
			End Get
		End Property

		Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
			Return ""
		End Function

		Public Overrides Function LegislacaoRpsMunicipio() As String
			' Unlike the generic notice, this one names a 10-day conversion deadline and a decree
			' number.
			Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo de 10 dias, conforme decreto 187/2009. Consulte a conversão deste documento em nota eletrônica pelo site: www.issnetonline.com.br"
		End Function

		Public Overrides Function FaixaCepFinalMunicipio() As String()
			' These pair by position with FaixaCepInicialMunicipio to give 70000001–72799999 and
			' 73000001–73699999, so a CEP such as 72900000 lies in neither range. Both arrays must
			' keep the same length and order.
			Return New String() {"72799999", "73699999"}
		End Function

		Public Overrides Function FaixaCepInicialMunicipio() As String()
			Return New String() {"70000001", "73000001"}
		End Function
	End Class
End Namespace
