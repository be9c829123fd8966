' Configures Guarulhos on the inherited base, which receives only the homologation flag and
' resolves its own endpoint. The overrides add the display name, the verification site, one CEP
' range and the generic provisional-receipt notice. Link building yields an empty string.
Imports Talledex.UAU.Fiscal.NFSe.Modelos
Imports Talledex.UAU.Fiscal.Fiscal
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios
    Public Class Guarulhos
        Inherits Ginfes

        Public Sub New(SistemaEmHomologacao As Boolean)

            ' No endpoint is passed here, unlike the cities that choose between two constants
            ' themselves.
            MyBase.New(SistemaEmHomologacao)

        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Guarulhos"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://guarulhos.ginfes.com.br"
            End Get
        End Property

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' With the initial value this forms one range, 07000001 to 07399999. The values are
            ' strings so the leading zero is kept.
            Return {"07399999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"07000001"}
        End Function

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String

            Return ""
        End Function
        Public Overrides Function LegislacaoRpsMunicipio() As String

            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."

        End Function
    End Class
End Namespace
