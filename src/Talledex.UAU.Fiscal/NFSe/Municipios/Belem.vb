' Adapts the shared DSF-based NFS-e base to Belém with constant values: service address,
' postal-code range, RPS legal notice, display name and verification page. The constructor
' resolves the endpoint once from the homologation flag and passes both to the base class; the
' other members are stateless overrides.
Imports Talledex.UAU.Fiscal.NFSe.Modelos

' Sistema baseado em DSFWeb:
' http://www.issdigitalbel.com.br/WsNFe2/LoteRps.jws
' http://www.issdigitalbel.com.br/WsNFe2/LoteRps.jws?wsdl
Namespace NFSe.Municipios
    Public Class Belem
        Inherits DsfWeb

        Private Const URLProducao As String = "http://www.issdigitalbel.com.br/WsNFe2/LoteRps.jws?wsdl"
        Private Const URLHomologacao As String = "http://www.issdigitalbel.com.br/WsNFe2/LoteRps.jws?wsdl"

        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            ' Both constants hold the same address, so the flag changes only the second argument
            ' given to the base class, not the endpoint.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)
        End Sub

        ''' <summary>
        ''' Together with the initial-range method this gives one span, 66000001 to 66999999, as
        ''' single-element arrays.
        ''' </summary>
        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"66999999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"66000001"}
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município de Belém, conforme a Lei vigente. Consulte a conversão deste documento em nota eletrônica pelo site da NFS-e de Belém."
        End Function

        ''' <summary>
        ''' Returns an empty string whatever the record set or link mode.
        ''' </summary>
        Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional ByVal TipoLink As Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ModoGerarLinkNFSe = Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            Return ""
        End Function

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Belém"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://www.issdigitalbel.com.br/nfse/"
            End Get
        End Property

    End Class
End Namespace
