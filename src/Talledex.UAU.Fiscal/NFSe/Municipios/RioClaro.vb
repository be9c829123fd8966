' Adapts the Ginfes model to Rio Claro by supplying the display name, verification site, RPS
' disclaimer and postal-code range. The constructor forwards only the homologation flag, so the
' base decides which service address to use.
Imports UAUADODB
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios

    Public Class RioClaro
        Inherits Modelos.Ginfes

        Public Sub New(SistemaEmHomologacao As Boolean)
            MyBase.New(SistemaEmHomologacao)
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Rio Claro"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://rioclaro.ginfes.com.br/"
            End Get
        End Property

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            ' Every link mode yields an empty string, so no NFS-e access link is built here.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            ' This is a single-line literal, so the disclaimer has no embedded line breaks.
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' Together with the start value below, this bounds one range, 13500001 to 13507999,
            ' held as eight-digit strings.
            Return {"13507999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"13500001"}
        End Function

    End Class

End Namespace
