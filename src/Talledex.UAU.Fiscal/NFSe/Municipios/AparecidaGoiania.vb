' Adapts the shared municipal NFS-e base to Aparecida de Goiânia by supplying fixed values: the
' web service address chosen by the homologation flag, the display name, the verification page,
' the RPS legal notice and the postal-code range. Each member returns a constant, so there is no
' shared state or required call order; the constructor settles the endpoint once and hands it,
' with the flag, to the base class.
Imports Talledex.UAU.Fiscal.NFSe.Modelos

'Sistema baseado em Abrasf: http://www.issnetonline.com.br/aparecida/online/contrib/NotaDigital/AnexoI-Manual_Tecnico_versao2.04.pdf
Namespace NFSe.Municipios
    Public Class AparecidaGoiania
        Inherits IssNetOnLine204

        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            ' IIf picks the test address when the flag is True and the production address
            ' otherwise; using the constants before their declaration works because Const values
            ' are fixed at compile time.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)
        End Sub

        Private Const URLProducao As String = "https://nfse.issnetonline.com.br/abrasf204/aparecidadegoiania/nfse.asmx"
        Private Const URLHomologacao As String = "https://www.issnetonline.com.br/homologaabrasf/webservicenfse204/nfse.asmx"

#Region "NFSe_Visualizar"
        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Aparecida de Goiânia"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://www.issnetonline.com.br/aparecida/online/NotaDigital/VerificaAutenticidade.aspx"
            End Get
        End Property
        ''' <summary>
        ''' Yields an empty string for any record set and link mode, so no access link is built for
        ''' this municipality.
        ''' </summary>
        Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional ByVal TipoLink As Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ModoGerarLinkNFSe = Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            Return ""
        End Function
#End Region

#Region "NFSe_Configuração"
        ''' <summary>
        ''' Obrigatório, quando que não tem a tag "strLegislacaoRPS"
        ''' </summary>
        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo de 10 dias, conforme decreto 187/2009. Consulte a conversão deste documento em nota eletrônica pelo site: www.issnetonline.com.br"
        End Function
        ''' <summary>
        ''' Paired with the initial-range method, this gives one span, 74900001 to 74999999, as
        ''' single-element arrays.
        ''' </summary>
        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"74999999"}
        End Function
        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"74900001"}
        End Function
#End Region

    End Class
End Namespace
