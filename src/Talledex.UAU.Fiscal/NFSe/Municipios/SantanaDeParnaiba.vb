' Configures the base class for one municipality: the constructor picks one of two endpoint
' constants by the homologation flag and passes it upward. The overrides return fixed values for
' the city name, verification site, provisional-receipt notice and postal-code range. No member
' keeps state beyond constants.
Imports Talledex.UAU.Fiscal.NFSe.Modelos
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios
    ''' <summary>
    ''' Declared Friend, so only code in the same assembly can create it.
    ''' </summary>
    Friend Class SantanaDeParnaiba
        Inherits Simpliss

        Private Const URLProducao As String = "https://nfsesantanadeparnaiba.simplissweb.com.br"
        Private Const URLHomologacao As String = "https://producaorestrita.simplissweb.com.br"

        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        ''' <param name="SistemaEmHomologacao"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            ' IIf evaluates both branches and returns Object, which is converted to String for the
            ' base constructor; True selects the homologation address.
            MyBase.New(SistemaEmHomologacao,
                       IIf(SistemaEmHomologacao, URLHomologacao, URLProducao))
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Santana de Parnaíba"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://www.simpliss.com.br/"
            End Get
        End Property

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            ' Ignores both arguments and returns an empty string for every link mode.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, " +
                   "mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica " +
                   "no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' Paired with the initial array, this bounds codes 06500001 through 06549999, which is
            ' 49,999 values.
            Return New String() {"06549999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return New String() {"06500001"}
        End Function
    End Class
End Namespace
