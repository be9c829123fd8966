' Configures Nova Lima for NFS-e on the Abaco model. The constructor chooses the production or
' homologation servlet address from a single flag and hands it to the base. The overrides return
' fixed city data: the display name, the RPS disclaimer text and the CEP range 34000000 to
' 34019999. No verification site or access link is produced.
Namespace NFSe.Municipios

    Public Class NovaLima
        Inherits Modelos.Abaco

        Const URLProducaoNovaLima As String = "https://www.e-nfs.com.br/e-nfs_novalima/servlet"
        Const URLHomologacaoNovaLima As String = "https://enfs-hom.abaco.com.br/novalima/servlet"

        Sub New(SistemaEmHomologacao As Boolean)
            ' IIf evaluates both constants and returns Object, which is converted implicitly to
            ' String for the base constructor; the same flag is also passed on.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacaoNovaLima, URLProducaoNovaLima), SistemaEmHomologacao)
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Nova Lima"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return ""
            End Get
        End Property

        ' LINK NÃO DISPONIVEL
        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"34019999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"34000000"}
        End Function
    End Class

End Namespace
