' Configures Macaé on the inherited base. Unlike most cities here, it builds an HTML snippet that
' links to the city's note viewer using three fields of the current recordset row. The constructor
' passes both the endpoint and the flag to the base. Both endpoint constants hold the same
' address, so the flag changes only what the base itself does with it.
Imports Talledex.UAU.Fiscal.NFSe.Modelos
Imports System.Text
Imports Talledex.UAU.Fiscal.Fiscal
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios
    Public Class Macae
        Inherits TIPlan

        Private Const URLProducao As String = "https://spe.macae.rj.gov.br/nfse/WSNacional/nfse.asmx"
        Private Const URLHomologacao As String = "https://spe.macae.rj.gov.br/nfse/WSNacional/nfse.asmx"

        Public Sub New(SistemaEmHomologacao As Boolean)

            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)

        End Sub

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Macaé"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "https://spe.macae.rj.gov.br/nfse/documentos/verificacao.aspx"
            End Get
        End Property

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String

            Dim sb As New StringBuilder

            Try

                With sb

                    .Append("<div style=""text-align: center;"">Para visualizar a nota fiscal ")
                    ' Fills ccm, nf and cod from the provider's municipal registration, the note
                    ' number and the verification code. For example, 12345, 678 and AB12 give the
                    ' query ccm=12345&nf=678&cod=AB12.
                    .AppendFormat("<a href=""https://spe.macae.rj.gov.br/nfse/nfse.aspx?ccm={0}&nf={1}&cod={2}"">Clique aqui</a>.</div><br /><br />", RecordSet.Fields("Prestador_InscrMunic_NfEnd").Value, RecordSet.Fields("NumNfAux_nf").Value, RecordSet.Fields("CodVerificacao_nfse").Value)

                End With

            Catch ex As Exception

                ' Any failure while reading a field, such as a name the recordset lacks, yields an
                ' empty string rather than a half-built snippet.
                Return ""

            End Try

            Return sb.ToString()

        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String

            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo de 10 dias, conforme decreto 187/2009. Consulte a conversão deste documento em nota eletrônica pelo site: www.issnetonline.com.br"

        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' Paired with FaixaCepInicialMunicipio this is the single range 27900001 to 27979999.
            Return {"27979999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"27900001"}
        End Function
    End Class
End Namespace
