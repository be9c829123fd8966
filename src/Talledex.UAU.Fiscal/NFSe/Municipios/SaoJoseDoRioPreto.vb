' Configures São José do Rio Preto on the Ginfes model. The constructor forwards only the
' homologation flag to the base. The overrides return the name, the verification site on the
' Ginfes host, the standard RPS disclaimer and the CEP range 15000001 to 15104999.
Namespace NFSe.Municipios

    Public Class SaoJoseDoRioPreto
        Inherits Modelos.Ginfes

        Sub New(SistemaEmHomologacao As Boolean)
            MyBase.New(SistemaEmHomologacao)
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de São José do Rio Preto"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://sjrp.ginfes.com.br/"
            End Get
        End Property

        ' LINK NÃO DISPONIVEL
        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            ' Both parameters are ignored and an empty string comes back, so callers get no access
            ' link for this city.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"15104999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"15000001"}
        End Function

    End Class

End Namespace
