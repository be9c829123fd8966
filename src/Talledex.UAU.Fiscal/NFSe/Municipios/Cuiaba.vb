Namespace NFSe.Municipios
    ''' <summary>
    ''' Supplies the Cuiabá settings to the IssNetOnLine204 base: the two web service endpoints, the
    ''' municipality name, the verification page, the provisional receipt wording and the postal
    ''' code range.
    ''' </summary>
    Public Class Cuiaba
        Inherits Modelos.IssNetOnLine204

        Private Const URLProducao As String = "https://wscuiaba.issnetonline.com.br/webservicenfse204/nfse.asmx"
        Private Const URLHomologacao As String = "https://www.issnetonline.com.br/homologaabrasf/webservicenfse204/nfse.asmx"

        Public Sub New(SistemaEmHomologacao As Boolean)
            ' Passes the homologation URL when the flag is true and the production URL otherwise,
            ' and hands the same flag to the base constructor as well.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)

        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Cuiabá"
            End Get
        End Property


        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://cuiaba.issnetonline.com.br/cuiaba/online/NotaDigital/VerificaAutenticidade.aspx"
            End Get
        End Property

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            ' Returns an empty string whatever the record set and link mode, so no access link is
            ' produced for this municipality.
            Return String.Empty
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            ' The three sentences are joined with vbCrLf, so the text always comes out as three
            ' separate lines.
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente" & vbCrLf &
            "ser convertido em nota eletrônica no prazo determinado pela legislação do município de Cuiabá." & vbCrLf &
            "Consulte a conversão deste documento em nota eletrônica pelo site: www.issnetonline.com.br."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' This array has a single element, so only one range end is ever given.
            Return {"78109999"}
        End Function

        ''' <summary>
        ''' Pairs by index with FaixaCepFinalMunicipio, giving one range, 78000001 to 78109999, as
        ''' eight digits without a hyphen.
        ''' </summary>
        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"78000001"}
        End Function

    End Class
End Namespace
