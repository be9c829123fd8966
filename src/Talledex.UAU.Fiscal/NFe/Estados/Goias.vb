Option Explicit On
Option Strict Off

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports System.Security

Namespace NFe.Estados

    ''' <summary>
    ''' Classe: Goias
    ''' Finalidade: Classe base para Nota Fiscal Eletrônica - Manual de Integração da NF-e
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Goias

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
        ''' Variável: UsaSequenciaEvento. 
        ''' Faz o controle se o seu estado usa controle de SequÊncia dos eventos ou não.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property UsaSequenciaEvento() As Boolean
            Get
                ' Goias always answers that it does not use event sequence control. This is a
                ' fixed value, not a setting.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Método: UrlHomologacao
        ''' Finalidade: Retorna a URL do webservice de homologação
        ''' </summary>
        ''' <param name="Servico"></param>
        ''' <returns></returns>
        Public Overrides Function UrlHomologacao(ByVal Servico As ServicosNFe) As String
            Select Case Servico
                Case ServicosNFe.EnviarLote
                    Return "https://homolog.sefaz.go.gov.br/nfe/services/NFeAutorizacao4?wsdl"
                Case ServicosNFe.ConsultarReciboLote
                    Return "https://homolog.sefaz.go.gov.br/nfe/services/NFeRetAutorizacao4?wsdl"
                ' Cancellation and correction letter share the event reception address because
                ' both are sent as events.
                Case ServicosNFe.CancelarNFe
                    Return "https://homolog.sefaz.go.gov.br/nfe/services/NFeRecepcaoEvento4?wsdl"
                Case ServicosNFe.ConsultarNFe
                    Return "https://homolog.sefaz.go.gov.br/nfe/services/NFeConsultaProtocolo4?wsdl"
                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://homolog.sefaz.go.gov.br/nfe/services/NFeRecepcaoEvento4?wsdl"
                ' Any other service has no Goias address and gets an empty string.
                Case Else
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
                    Return "https://nfe.sefaz.go.gov.br/nfe/services/NFeAutorizacao4?wsdl"
                Case ServicosNFe.ConsultarReciboLote
                    Return "https://nfe.sefaz.go.gov.br/nfe/services/NFeRetAutorizacao4?wsdl"
                Case ServicosNFe.CancelarNFe
                    Return "https://nfe.sefaz.go.gov.br/nfe/services/NFeRecepcaoEvento4?wsdl"
                Case ServicosNFe.ConsultarNFe
                    Return "https://nfe.sefaz.go.gov.br/nfe/services/NFeConsultaProtocolo4?wsdl"
                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://nfe.sefaz.go.gov.br/nfe/services/NFeRecepcaoEvento4?wsdl"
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
            ' Any exception in these steps is passed on to the caller. For example, a missing emit or
            ' dest leaves the later steps undone, and the caller gets the error.
            Try
                NFe.infNFe.versaoSpecified = True
                ' The version is always overwritten with VersaoServicoLote, whatever the caller
                ' set.
                NFe.infNFe.versao = VersaoServicoLote

                ' Each IE is rewritten only when its Specified flag is set. An unspecified field
                ' keeps its value untouched.
                If NFe.infNFe.emit.IESpecified Then
                    NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
                End If

                If NFe.infNFe.emit.IESTSpecified Then
                    NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
                End If

                If NFe.infNFe.dest.IESpecified Then
                    NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
                End If

                ' Both branches set tpAmbSpecified, so the environment is always serialized. Its
                ' value follows EmHomologacao, not anything already in ide.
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
