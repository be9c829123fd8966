' Configures São Bernardo do Campo on the Ginfes model. Only the homologation flag is passed to
' the base, so no endpoint address is chosen here. The overrides return fixed data: the name, the
' Ginfes verification site, the standard RPS disclaimer and the CEP range 09600001 to 09899999.
Namespace NFSe.Municipios

    Public Class SaoBernardoDoCampo
        Inherits Modelos.Ginfes

        Sub New(SistemaEmHomologacao As Boolean)
            MyBase.New(SistemaEmHomologacao)
        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de São Bernardo do Campo"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://saobernardo.ginfes.com.br/"
            End Get
        End Property

        ' LINK NÃO DISPONIVEL
        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            ' Returns an empty link whatever RecordSet and TipoLink hold.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"09899999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            ' CEPs are kept as strings, so the leading zero in 09600001 and 09899999 survives; as
            ' numbers they would lose it.
            Return {"09600001"}
        End Function

    End Class

End Namespace
