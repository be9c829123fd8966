' Supplies the Amazonas endpoints and per-invoice adjustments that the shared BaseNfe flow relies
' on. UrlHomologacao and UrlProducao map each ServicosNFe value to a fixed web-service address for
' the test or production environment, and return an empty string for any service they do not list.
' BaseNfe.ValidarInformacoesLoteNFe runs DefinirInformacoesParticularesDoEstadoParaNFe on each
' invoice of a batch before it checks the required fields. That way the version, the cleaned
' registration numbers and the environment code are already written when the check runs.
' Certificate setup, the protocol retries and the transmission itself are done by the BaseNfe
' methods.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.NFe.Estrutura
Imports Talledex.UAU.Fiscal.Utilitarios

Namespace NFe.Estados
    ''' <summary>
    ''' Keeps this class out of COM type exposure even when the assembly itself is COM-visible.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class Amazonas
        Inherits BaseNfe

        Public Sub New(ModoHomologacao As Boolean, UF As TCodUfIBGE)
            ' The base constructor gets the same UF and keeps it in its own private field, which
            ' its OrgaoIBGEEstado casts to TCOrgaoIBGE; the field below is a separate copy held by
            ' this class.
            MyBase.New(ModoHomologacao, UF)
            UFEstado = UF
        End Sub
        Private UFEstado As TCodUfIBGE

#Region "Metodos Url"

        ''' <summary>
        ''' Retorna a URL da se fazenda mediante ao ambiente de Homologacao para cada servico específico
        ''' </summary>
        ''' <param name="Servico">Serviço</param>
        ''' <returns>URL do WebService</returns>
        Public Overrides Function UrlHomologacao(ByVal Servico As ServicosNFe) As String

            Select Case Servico
                Case ServicosNFe.EnviarLote
                    'URL: https://homnfe.sefaz.am.gov.br/services2/services/NfeAutorizacao4
                    Return "https://homnfe.sefaz.am.gov.br/services2/services/NfeAutorizacao4"
                Case ServicosNFe.ConsultarReciboLote
                    'URL: https://homnfe.sefaz.am.gov.br/services2/services/NfeRetAutorizacao4
                    Return "https://homnfe.sefaz.am.gov.br/services2/services/NfeRetAutorizacao4"
                ' Cancellation and correction letters are both sent as events, so they resolve to
                ' the same event-reception address.
                Case ServicosNFe.CancelarNFe
                    'URL: https://homnfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4
                    Return "https://homnfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4"
                Case ServicosNFe.ConsultarNFe
                    'URL: https://homnfe.sefaz.am.gov.br/services2/services/NfeConsulta4
                    Return "https://homnfe.sefaz.am.gov.br/services2/services/NfeConsulta4"
                Case ServicosNFe.EnviarCartaCorrecao
                    'URL: https://homnfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4
                    Return "https://homnfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4"
                ' A service without an Amazonas entry yields an empty string rather than an
                ' exception, so an empty result means no address is mapped for it.
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Retorna a URL da se fazenda mediante ao ambiente de Producao para cada servico específico
        ''' </summary>
        ''' <param name="Servico">Serviço</param>
        ''' <returns>URL do WebService</returns>
        Public Overrides Function UrlProducao(ByVal Servico As ServicosNFe) As String

            ' Lists the same services as UrlHomologacao, pointing at the production host; a
            ' service added to one Select needs its twin in the other.
            Select Case Servico
                Case ServicosNFe.EnviarLote
                    'URL: https://nfe.sefaz.am.gov.br/services2/services/NfeAutorizacao4
                    Return "https://nfe.sefaz.am.gov.br/services2/services/NfeAutorizacao4"
                Case ServicosNFe.ConsultarReciboLote
                    'URL: https://nfe.sefaz.am.gov.br/services2/services/NfeRetAutorizacao4
                    Return "https://nfe.sefaz.am.gov.br/services2/services/NfeRetAutorizacao4"
                Case ServicosNFe.CancelarNFe
                    'URL: https://nfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4
                    Return "https://nfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4"
                Case ServicosNFe.ConsultarNFe
                    'URL: https://nfe.sefaz.am.gov.br/services2/services/NfeConsulta4
                    Return "https://nfe.sefaz.am.gov.br/services2/services/NfeConsulta4"
                Case ServicosNFe.EnviarCartaCorrecao
                    'URL: https://nfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4
                    Return "https://nfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4"
                Case Else
                    Return ""
            End Select

        End Function

#End Region

#Region "Metodos de servico"

        ''' <summary>
        ''' Definir informações particulares do Estado.
        ''' </summary> 
        ''' <param name="NFe">Objeto NF-e com informações</param>
        Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)

            ' Versão do web service
            Try
                ' Overwrites whatever version the caller set with VersaoServicoLote, so the
                ' version is chosen by this object and not by the invoice.
                NFe.infNFe.versaoSpecified = True
                NFe.infNFe.versao = VersaoServicoLote

                'Coloco Numeros
                If NFe.infNFe.emit.IESpecified = True Then
                    ' Only fields whose Specified flag is True are rewritten; an unflagged IE
                    ' keeps its raw value.
                    NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
                End If

                If NFe.infNFe.emit.IESTSpecified = True Then
                    NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
                End If

                ' An exception here is passed on to the caller.
                If NFe.infNFe.dest.IESpecified = True Then
                    NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
                End If

                ' The environment code follows EmHomologacao and ignores any value already on the
                ' invoice, so an invoice built for the other environment is overwritten here.
                If EmHomologacao = True Then
                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2
                Else
                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Producao_1
                End If

            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace, so this
                ' Try adds no handling of its own.
                Throw
            End Try

        End Sub

#End Region
    End Class
End Namespace
