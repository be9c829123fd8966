Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.NFe.Estrutura
Imports Talledex.UAU.Fiscal.Utilitarios

Namespace NFe.Estados
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class Bahia
        Inherits BaseNfe

        Public Sub New(ModoHomologacao As Boolean, UF As TCodUfIBGE)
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

            'Como o estado da bahia se encontra em homologação para a NFe 4.00, não modificar o código ao lado, sob pena de não retornar o webservice correto.

            Try
                ' The Try covers only the Select, which holds constant strings. Both an unmapped
                ' service and the catch return an empty string.
                Select Case Servico
                    Case ServicosNFe.EnviarLote
                        'URL: https://hnfe.sefaz.ba.gov.br/webservices/NFeAutorizacao4/NFeAutorizacao4.asmx
                        Return "https://hnfe.sefaz.ba.gov.br/webservices/NFeAutorizacao4/NFeAutorizacao4.asmx"
                    Case ServicosNFe.ConsultarReciboLote
                        'URL: https://hnfe.sefaz.ba.gov.br/webservices/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx
                        Return "https://hnfe.sefaz.ba.gov.br/webservices/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx"
                    ' Cancellation and CC-e are both events, so they share the event reception
                    ' address.
                    Case ServicosNFe.CancelarNFe
                        'URL: https://hnfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx
                        Return "https://hnfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx"
                    Case ServicosNFe.ConsultarNFe
                        'URL: https://hnfe.sefaz.ba.gov.br/webservices/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx
                        Return "https://hnfe.sefaz.ba.gov.br/webservices/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx"
                    ' Same address as CancelarNFe. Change both together.
                    Case ServicosNFe.EnviarCartaCorrecao
                        'URL: https://hnfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx
                        Return "https://hnfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx"
                    ' Any service not listed here has no test address in this state and gets an
                    ' empty string.
                    Case Else
                        Return String.Empty
                End Select

            Catch
                'captura o erro e não exibe mensagem nenhuma
                Return String.Empty
            End Try

        End Function

        ''' <summary>
        ''' Retorna a URL da se fazenda mediante ao ambiente de Producao para cada servico específico
        ''' </summary>
        ''' <param name="Servico">Serviço</param>
        ''' <returns>URL do WebService</returns>
        Public Overrides Function UrlProducao(ByVal Servico As ServicosNFe) As String

            Try
                ' The production addresses mirror the test list with a different host. Keep both
                ' lists in step when a service changes.
                Select Case Servico
                    Case ServicosNFe.EnviarLote
                        'URL: https://nfe.sefaz.ba.gov.br/webservices/NFeAutorizacao4/NFeAutorizacao4.asmx
                        Return "https://nfe.sefaz.ba.gov.br/webservices/NFeAutorizacao4/NFeAutorizacao4.asmx"
                    Case ServicosNFe.ConsultarReciboLote
                        'URL: https://nfe.sefaz.ba.gov.br/webservices/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx
                        Return "https://nfe.sefaz.ba.gov.br/webservices/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx"
                    ' The cancellation and the CC-e both go to the event reception service.
                    Case ServicosNFe.CancelarNFe
                        'URL: https://nfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx
                        Return "https://nfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx"
                    Case ServicosNFe.ConsultarNFe
                        'URL: https://nfe.sefaz.ba.gov.br/webservices/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx
                        Return "https://nfe.sefaz.ba.gov.br/webservices/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx"
                    Case ServicosNFe.EnviarCartaCorrecao
                        'URL: https://nfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx
                        Return "https://nfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx"
                    ' Services not mapped for production also yield an empty string.
                    Case Else
                        Return String.Empty
                End Select

            Catch
                'captura o erro e não exibe mensagem nenhuma
                Return String.Empty
            End Try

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
                ' The version is overwritten on every note with VersaoServicoLote, whatever the
                ' caller had set.
                NFe.infNFe.versaoSpecified = True
                NFe.infNFe.versao = VersaoServicoLote

                'Coloco Numeros
                If NFe.infNFe.emit.IESpecified = True Then
                    ' A registration number is normalised only when its Specified flag is set.
                    ' Unflagged values are left untouched.
                    NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
                End If

                If NFe.infNFe.emit.IESTSpecified = True Then
                    NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
                End If

                ' An exception anywhere in this block ends the block and is passed on to the
                ' caller. Later steps, including the environment flag, then keep the caller's values.
                If NFe.infNFe.dest.IESpecified = True Then
                    NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
                End If

                ' tpAmb always follows EmHomologacao and overrides any environment the caller put
                ' in ide.
                If EmHomologacao = True Then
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

        ''' <summary>
        ''' Alguns estados de carta de correção eletrônica que deverão adotar sequência de paginação obrigatório (para evitar erro de "Duplicidade de evento")
        ''' </summary>
        Public Overrides ReadOnly Property UsaSequenciaEvento As Boolean
            Get
                ' Bahia does not require a sequence number on CC-e events.
                Return False
            End Get
        End Property
    End Class
End Namespace
