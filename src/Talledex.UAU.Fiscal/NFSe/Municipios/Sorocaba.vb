' Configures Sorocaba on the DsfWeb model. The constructor selects either the production ISS
' Digital WSDL or the training-host WSDL by the homologation flag and passes it, with the flag, to
' the base. The overrides give fixed city data: a verification site, the CEP range 18000001 to
' 18109999 and an RPS disclaimer that names Sorocaba - SP outright.
Namespace NFSe.Municipios

    Public Class Sorocaba
        Inherits Modelos.DsfWeb

        Const URLProducao As String = "http://www.issdigitalsod.com.br/WsNFe2/LoteRps.jws?wsdl"
        Const URLHomologacao As String = "http://treinamento.dsfweb.com.br/WsNFe2/LoteRps.jws?wsdl"

        Sub New(SistemaEmHomologacao As Boolean)
            ' Because IIf returns Object, the selected constant reaches the base constructor
            ' through an implicit String conversion.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)
        End Sub

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"18109999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"18000001"}
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município de Sorocaba - SP, conforme a Lei vigente. Consulte a conversão deste documento em nota eletrônica pelo site da NFS-e de Sorocaba - SP"
        End Function

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            ' No link is built; RecordSet and TipoLink go unused.
            Return ""
        End Function

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Sorocaba"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://www.issdigitalsod.com.br/nfse/"
            End Get
        End Property

    End Class

End Namespace
