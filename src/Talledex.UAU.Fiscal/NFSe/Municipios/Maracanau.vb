' Supplies the Maracanau-specific values for a Ginfes-based NFS-e handler: display name,
' verification site, postal code range, an empty access link and the provisional receipt legal
' text.
Imports Talledex.UAU.Fiscal.NFSe.Modelos
Imports Talledex.UAU.Fiscal.Fiscal
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios

    Public Class Maracanau
        Inherits Ginfes

        ''' <summary>
        ''' Passes the homologation flag straight to the Ginfes base constructor and sets no state
        ''' of its own.
        ''' </summary>
        Public Sub New(SistemaEmHomologacao As Boolean)

            MyBase.New(SistemaEmHomologacao)

        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Maracanau"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://maracanau.ginfes.com.br/"
            End Get
        End Property

        ''' <summary>
        ''' Together with the one-element initial array, this one-element final array bounds the
        ''' single range 61900001 to 61939999.
        ''' </summary>
        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"61939999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"61900001"}
        End Function

        ''' <summary>
        ''' Ignores the recordset and the link mode and returns an empty string for every call, so
        ''' no access link is built.
        ''' </summary>
        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String

            Return ""

        End Function
        Public Overrides Function LegislacaoRpsMunicipio() As String

            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."

        End Function
    End Class

End Namespace
