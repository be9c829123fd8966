' Connects the base class to one city's web service and overrides fixed values for the city name,
' verification site, provisional-receipt notice and postal-code range. The constructor picks
' between two URL constants by the homologation flag, but both constants hold the same address, so
' the chosen endpoint is the same either way.
Imports Talledex.UAU.Fiscal.NFSe.Modelos
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios
    Public Class SaoLuis
        Inherits DsfWeb

        Const URLProducao As String = "http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws?wsdl"
        ''' <summary>
        ''' Equal to the production constant, so homologation does not change the address.
        ''' </summary>
        Const URLHomologacao As String = "http://www.issdigitalslz.com.br/WsNFe2/LoteRps.jws?wsdl"


        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            ' This base constructor takes the URL first and the flag second, the reverse of the
            ' argument order used by the constructors that pass both in the other classes here.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)
        End Sub

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' With the initial array this covers 65000001 to 65109999, 109,999 codes.
            Return New String() {"65109999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return New String() {"65000001"}
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            ' Unlike the other cities, the notice names São Luís and refers to the law in force;
            ' the four literals are joined with + and each but the last ends with a space.
            Return "Este documento não é válido como Nota Fiscal de Serviços, " +
                   "mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica " +
                   "no prazo estabelecido pelo município de São Luís, conforme a Lei vigente. Consulte a conversão " +
                   "deste documento em nota eletrônica pelo site da NFS-e de São Luís"
        End Function

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            ' Both arguments are ignored and an empty string is returned.
            Return ""
        End Function

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de São Luís"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://www.issdigitalslz.com.br/nfse/"
            End Get
        End Property
    End Class
End Namespace
