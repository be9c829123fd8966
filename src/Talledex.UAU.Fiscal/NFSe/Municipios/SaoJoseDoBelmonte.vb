' Supplies one city's settings to the base class: a single web-service URL, a verification
' address, a postal-code range and two code lists. The constructor passes the same URL whatever
' the homologation flag is, so only the flag itself reaches the base to vary behaviour.
Imports Talledex.UAU.Fiscal.NFSe.Modelos.XTROnline

Namespace NFSe.Municipios
    Public Class SaoJoseDoBelmonte

        Inherits XTROnlineBase
        Const _URL_BASE As String = "http://www.xtronline.com.br/pe/belmonte/webservice.php"
        Const _URL_VERIFICACAO As String = "https://www.xtronline.com.br/pe/belmonte/autnfse"

        Public Sub New(ByVal EmHomologacao As Boolean)
            ' The flag is forwarded unchanged, but the address is always the base constant.
            MyBase.New(EmHomologacao, _URL_BASE)
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de São José do Belmonte"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return _URL_VERIFICACAO
            End Get
        End Property

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            ' Unlike the neighbouring classes, the range starts at a code ending in 0000; with the
            ' final array it covers 56950000 to 56979999, 30,000 codes.
            Return New String() {"56950000"}
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return New String() {"56979999"}
        End Function

        Public Overrides Function RegimeTributacao() As String()
            ' Each entry pairs a numeric code with its label in the form "code - label".
            Return New String() {"1 - Microempresa municipal",
                                 "2 - Estimativa",
                                 "3 - Sociedade de profissionais",
                                 "4 - Cooperativa"}
        End Function

        Public Overrides Function NaturezaOperacao() As String()
            ' The codes are not contiguous: only 00, 02, 03, 04 and 07 are offered, each written
            ' as "code - label".
            Return New String() {"00 - Normal",
                                 "02 - Cancelado",
                                 "03 - Isento",
                                 "04 - Imune",
                                 "07 - Não Incidência"}
        End Function
    End Class
End Namespace
