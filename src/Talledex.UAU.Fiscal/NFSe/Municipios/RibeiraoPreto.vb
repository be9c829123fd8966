' Adapts the IssNetOnLine204 model to Ribeirão Preto by overriding only municipal data: the
' endpoint, display name, verification site, RPS disclaimer and postal-code range. The constructor
' picks the endpoint once from the homologation flag and passes it, with the flag, to the base.
Imports UAUADODB
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios

    Public Class RibeiraoPreto
        Inherits Modelos.IssNetOnLine204

        Const URLProducao = "https://nfse.issnetonline.com.br/abrasf204/ribeiraopreto/nfse.asmx"
        Const URLHomologacao = "https://www.issnetonline.com.br/homologaabrasf/webservicenfse204/nfse.asmx"

        Public Sub New(SistemaEmHomologacao As Boolean)
            ' IIf returns an Object; True selects the homologation endpoint and False selects
            ' production.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)
        End Sub


        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Riberão Preto"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "https://www.issnetonline.com.br/ribeiraopreto/online/NotaDigital/VerificaAutenticidade.aspx"
            End Get
        End Property

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            ' Returns an empty string for every link mode, so no access link is built for this
            ' municipality.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            ' The literal spans three source lines, so the returned text carries two embedded line
            ' breaks.
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá 
obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. 
Consulte a conversão deste documento em nota eletrônica pelo site: www.issnetonline.com.br."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' With the start value below, this gives one range, 14000001 to 14109999, held as
            ' eight-digit strings.
            Return {"14109999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"14000001"}
        End Function

    End Class

End Namespace
