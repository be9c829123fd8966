' Adapts the base class to one city by overriding fixed values: name, verification site,
' provisional-receipt notice and postal-code range. The constructor forwards only the homologation
' flag and supplies no endpoint address of its own.
Imports Talledex.UAU.Fiscal.NFSe.Modelos
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios
    Public Class Santos
        Inherits Ginfes

        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        ''' <param name="SistemaEmHomologacao"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            ' Only the flag is passed here, unlike the municipality classes in this namespace that
            ' choose a URL from constants.
            MyBase.New(SistemaEmHomologacao)
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                ' The text starts with the preposition "de", so it is a phrase fragment rather
                ' than the bare city name.
                Return "de Santos"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://Santos.ginfes.com.br"
            End Get
        End Property

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            ' Returns an empty string whatever recordset or link mode is given.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            ' Each literal ends with a space before the next + join, so the words do not run
            ' together.
            Return "Este documento não é válido como Nota Fiscal de Serviços, " +
                   "mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica " +
                   "no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' Together with the initial array this covers 11000001 to 11199999 inclusive, 199,999
            ' codes.
            Return New String() {"11199999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return New String() {"11000001"}
        End Function
    End Class
End Namespace
