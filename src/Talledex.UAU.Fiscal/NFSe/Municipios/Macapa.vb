' Configures Macapá on the inherited base. The constructor passes the endpoint chosen by the
' homologation flag together with the flag itself. The overrides give the display name, the
' verification page, one CEP range and the generic provisional-receipt notice. Link building
' returns an empty string, so no access link is offered for this city.
Imports Talledex.UAU.Fiscal.NFSe.Modelos
Imports Talledex.UAU.Fiscal.Fiscal
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios

    Public Class Macapa
        Inherits Fiorilli

        Private Const URLProducaoMacapa As String = "http://186.216.160.78:8080/IssWeb-ejb/IssWebWS/IssWebWS?wsdl"
        Private Const URLHomologacaoMacapa As String = "http://186.225.138.210:5663/IssWeb-ejb/IssWebWS/IssWebWS?wsdl"

        Public Sub New(SistemaEmHomologacao As Boolean)

            ' The production and homologation constants point to different hosts, so the flag
            ' alone picks which service the base talks to. IIf's Object result is converted to the
            ' parameter type.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacaoMacapa, URLProducaoMacapa), SistemaEmHomologacao)

        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Macapa"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://186.216.160.78:8080/issweb/home.jsf"
            End Get
        End Property

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' With the initial value this forms the single range 68900001 to 68911999.
            Return {"68911999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"68900001"}
        End Function

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String

            Return ""

        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String

            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."

        End Function
    End Class
End Namespace
