' Configures Goiânia on top of the inherited NFSe web-service client. The constructor chooses an
' endpoint from the homologation flag and hands both to the base. The overrides supply the display
' name, the verification page, one CEP range and the notice printed on a provisional receipt
' (RPS). No access link is built for this city, so callers get an empty string.
Imports Talledex.UAU.Fiscal.Fiscal
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NFSe.Modelos

Namespace NFSe.Municipios

    Public Class Goiania
        Inherits IssNetOnLine204

        Private Const URLProducao As String = "https://nfse.issnetonline.com.br/abrasf204/goiania/nfse.asmx"
        Private Const URLHomologacao As String = "https://www.issnetonline.com.br/homologaabrasf/webservicenfse204/nfse.asmx"

        Public Sub New(SistemaEmHomologacao As Boolean)

            ' IIf evaluates both branches and returns Object, which is converted to the base's
            ' parameter. Both branches are constants, so only the flag decides the endpoint: True
            ' gives the homologation address and False gives production.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)

        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Goiânia"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "https://www.issnetonline.com.br/goiania/online/NotaDigital/VerificaAutenticidade.aspx"
            End Get
        End Property

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' Together with FaixaCepInicialMunicipio this gives one range, 74000001 through
            ' 74899999, kept as eight-digit strings.
            Return {"74899999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"74000001"}
        End Function

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String

            Return ""
        End Function
        Public Overrides Function LegislacaoRpsMunicipio() As String

            ' The notice sets a deadline in working days for converting the receipt and names the
            ' page where the conversion can be checked.
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo de 5 dias úteis, conforme Decreto Nº 2.824/2025. Consulte a conversão deste documento em nota eletrônica pelo site: www.issnetonline.com.br/goiania/Online/NotaDigital/VerificaRT.aspx"

        End Function
    End Class

End Namespace
