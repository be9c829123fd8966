' Selects an endpoint by the homologation flag and hands it to the base constructor, then
' overrides the city name, verification site, receipt notice and postal-code range with constants.
' The class is Friend, so it is visible only inside its assembly.
Imports Talledex.UAU.Fiscal.NFSe.Modelos
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios
    Friend Class SaoJoaoBoaVista
        Inherits Simpliss

        Const URLProducao As String = ""
        ''' <summary>
        ''' Only this constant is used when the constructor receives True.
        ''' </summary>
        Const URLHomologacao As String = "http://203.0.113.10/ws_nfse/nfseservice.svc"

        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            ' IIf evaluates both constants and returns Object; with True the homologation constant
            ' is chosen and False chooses the production constant.
            MyBase.New(SistemaEmHomologacao, IIf(SistemaEmHomologacao, URLHomologacao, URLProducao))
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de São João de Boa Vista"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://www.simpliss.com.br/"
            End Get
        End Property

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            ' Both arguments are ignored and an empty string comes back for every call.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, " +
                   "mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica " +
                   "no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' With the initial array this spans 13870001 to 13879999, giving 9,999 codes.
            Return New String() {"13879999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return New String() {"13870001"}
        End Function
    End Class
End Namespace
