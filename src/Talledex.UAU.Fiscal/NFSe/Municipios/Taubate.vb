' Configures Taubaté on the Generativa model. The constructor picks the production or homologation
' aws_nfe WSDL address by the flag and passes both to the base. Fixed overrides give the name, an
' empty verification site, the standard RPS disclaimer, the CEP range 12000001 to 12119999 and the
' list of accepted nature-of-operation codes.
Namespace NFSe.Municipios

    Public Class Taubate
        Inherits Modelos.Generativa

        Const URLProducaoTaubate As String = "https://nfe.etransparencia.com.br/sp.taubate/webservice/aws_nfe.aspx?wsdl"
        Const URLHomologacaoTaubate As String = "https://nfehomologacao.etransparencia.com.br/sp.taubate/webservice/aws_nfe.aspx?wsdl"

        Sub New(SistemaEmHomologacao As Boolean)
            ' IIf evaluates both constants and yields Object, which is converted implicitly to
            ' String for the base call.
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacaoTaubate, URLProducaoTaubate), SistemaEmHomologacao)
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Taubate"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return ""
            End Get
        End Property

        ' LINK NÃO DISPONIVEL
        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            ' Returns an empty string regardless of RecordSet and TipoLink.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"12119999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"12000001"}
        End Function

        '###### ATENÇÃO!!!!##########
        '************************************************************************************
        '* ANTES DE ALTERAR ESSA V ARIÁVEL CONTACTAR O TECNICO DA PREFEITURA PARA CONFIRMAR *
        '* OS CÓDIGOS QUE ESTUDOS DEVEM SER ACEITOS PELO ENCONTRO DE CONTAS                 *
        '* SE UM CÓDIGO NÃO ESTUDO INFORMADO, IRÁ DÁ ERRO NA HORA DA EMISSÃO.               * 
        '************************************************************************************
        Public Overrides Function NaturezaOperacao() As String()
            ' Holds six entries in fixed order, each written as its code, a space-hyphen-space and
            ' a label, for example "4 - Simples Nacional". Any added entry should keep the same "n
            ' - label" form and continue the numbering from 1 to 6.
            Return {"1 - Tributado", "2 - Isenção", "3 - Suspensão", "4 - Simples Nacional", "5 - ISS Fixo", "6 - Isenção parcial"}
        End Function
    End Class

End Namespace
