Option Explicit On
Option Strict Off

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports System.Security

Namespace NFe.Estados

    ''' <summary>
    ''' Classe: MinasGerais
    ''' Finalidade: Classe base para Nota Fiscal Eletrônica - Manual de Integração da NF-e
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class MinasGerais

        Inherits BaseNfe

        Private UFEstado As TCodUfIBGE

        ''' <summary>
        ''' Método: New
        ''' Finalidade: Construtor da classe.
        ''' </summary>
        ''' <param name="ModoHomologacao"></param>
        ''' <param name="UF"></param>
        Public Sub New(ByVal ModoHomologacao As Boolean, ByVal UF As TCodUfIBGE)
            MyBase.New(ModoHomologacao, UF)
            UFEstado = UF
        End Sub

#Region "Variáveis globais e métodos que precisam ser sobrescritos - Obrigatório."

        ''' <summary>
        ''' Método: UrlHomologacao
        ''' Finalidade: Retorna a URL do webservice de homologação
        ''' </summary>
        ''' <param name="Servico"></param>
        ''' <returns></returns>
        Public Overrides Function UrlHomologacao(ByVal Servico As ServicosNFe) As String
            Select Case Servico
                Case ServicosNFe.EnviarLote
                    ' These Minas Gerais addresses carry no ?wsdl suffix.
                    Return "https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeAutorizacao4"
                Case ServicosNFe.ConsultarReciboLote
                    Return "https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeRetAutorizacao4"
                Case ServicosNFe.CancelarNFe
                    ' Cancellation and correction letter share the event reception address because
                    ' both are sent as events.
                    Return "https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeRecepcaoEvento4"
                Case ServicosNFe.ConsultarNFe
                    Return "https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeConsultaProtocolo4"
                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeRecepcaoEvento4"
                Case Else
                    ' Any other service has no Minas Gerais address and gets an empty string.
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Método: UrlProducao
        ''' Finalidade: Retorna a URL do webservice de produção
        ''' </summary>
        ''' <param name="Servico"></param>
        ''' <returns></returns>
        Public Overrides Function UrlProducao(ByVal Servico As ServicosNFe) As String
            Select Case Servico
                Case ServicosNFe.EnviarLote
                    Return "https://nfe.fazenda.mg.gov.br/nfe2/services/NFeAutorizacao4"
                Case ServicosNFe.ConsultarReciboLote
                    Return "https://nfe.fazenda.mg.gov.br/nfe2/services/NFeRetAutorizacao4"
                Case ServicosNFe.CancelarNFe
                    Return "https://nfe.fazenda.mg.gov.br/nfe2/services/NFeRecepcaoEvento4"
                Case ServicosNFe.ConsultarNFe
                    Return "https://nfe.fazenda.mg.gov.br/nfe2/services/NFeConsultaProtocolo4"
                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://nfe.fazenda.mg.gov.br/nfe2/services/NFeRecepcaoEvento4"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Sub: DefinirInformacoesParticularesDoEstadoParaNFe
        ''' Objetivo: Definir as configurações particulares de cada estado.
        ''' </summary>
        ''' <param name="NFe"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)
            ' Any exception in these steps is passed on to the caller. For example, a missing emit
            ' or dest stops the later steps, and the caller gets the error.
            Try
                NFe.infNFe.versaoSpecified = True
                ' The version is always overwritten with VersaoServicoLote, whatever the caller
                ' set.
                NFe.infNFe.versao = VersaoServicoLote

                ' Each IE is rewritten only when its Specified flag is set. An unspecified field
                ' keeps its value.
                If NFe.infNFe.emit.IESpecified Then
                    NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
                End If

                If NFe.infNFe.emit.IESTSpecified Then
                    NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
                End If

                If NFe.infNFe.dest.IESpecified Then
                    NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
                End If

                ' Both branches set tpAmbSpecified, so the environment is always serialized, and
                ' its value follows EmHomologacao alone.
                If EmHomologacao Then
                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2
                Else
                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Producao_1
                End If

            Catch ex As Exception
                Throw

            End Try
        End Sub

#End Region

    End Class

End Namespace
