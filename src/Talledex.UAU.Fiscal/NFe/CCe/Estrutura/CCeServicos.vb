' Drives the correction-letter workflow for one invoice. The constructor reads the invoice record
' to derive the state code, lot number and issuer identity, then creates and configures the
' state's service object. Any refusal along the way leaves a reason in MensagensPendenciasCCe
' instead of throwing, and may leave ServicoNFe as Nothing. Callers then use ServicoConsultarNFe
' to check the invoice and ServicoCartaCorrecaoEnviar to build a CCeLote, send it and feed the
' reply back. RealizouServicoComSucesso and ArquivoCartaCorrecao read that CCeLote, so they need a
' completed send first.
Option Explicit On
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Fiscal.NFe.Estrutura
Imports Talledex.UAU.Fiscal.NFe.Interfaces
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
Imports System.Xml
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.CCe.Estrutura
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class CCeServicos

#Region " Variaveis Privadas da Classe "
        ''' <summary>
        ''' Holds only the first two digits of the issuer's IBGE code. This value decides whether
        ''' the state is enabled and which service instance is created.
        ''' </summary>
        Private CodigoIBGEValue As Int32
        Private EmpresaEscrNfValue As Integer
        Private NumeroLoteValue As Integer
        Private CpfCnpjEmpresaEscrValue As String
        Private TipoPessoaEmpresaEscrValue As TipoPessoa
        ''' <summary>
        ''' Stays Nothing when the constructor stops before creating the service. The public service
        ''' methods dereference it without a check.
        ''' </summary>
        Private ServicoNFeValue As INFeServicos
        Private EstruturaCCeValue As TProcEvento
        ''' <summary>
        ''' Set only by ServicoCartaCorrecaoEnviar. RealizouServicoComSucesso and
        ''' ArquivoCartaCorrecao use it without a Nothing check.
        ''' </summary>
        Private LoteTransmissaoValue As CCeLote
        Private EmpresaNfValue As Integer
        Private NumNfValue As Integer
        ''' <summary>
        ''' Accumulates reasons as lines ending in vbCrLf. An empty value means no step refused the
        ''' invoice.
        ''' </summary>
        Private MensagensPendenciasCCeValue As String
        Private TipoNfValue As TipoNotaFiscais
#End Region

#Region " Construtor "
        Public ReadOnly Property ServicoNFe() As INFeServicos
            Get
                Return Me.ServicoNFeValue
            End Get
        End Property
        Public ReadOnly Property EmpresaNf() As Integer
            Get
                Return Me.EmpresaNfValue
            End Get
        End Property
        Public ReadOnly Property NumNf() As Integer
            Get
                Return Me.NumNfValue
            End Get
        End Property
        Public ReadOnly Property EstruturaCCe() As TProcEvento
            Get
                Return Me.EstruturaCCeValue
            End Get
        End Property
        ''' <summary>
        ''' Every correction letter is prepared with version 1.00, whatever the invoice's own
        ''' version.
        ''' </summary>
        Private ReadOnly Property VersaoCCe() As TVerNFe
            Get
                Return TVerNFe.Versao1_00
            End Get
        End Property
        Public Sub New(ByVal EmpresaNf As Int32, ByVal NumNf As Int32,
                       ByVal NomeCertificadoDigital As String, ByVal NumeroPIN As String, ByVal ModoHomologacao As Boolean, ByVal TipoNF As TipoNotaFiscais)

            Try
                Me.MensagensPendenciasCCeValue = String.Empty
                Me.EstruturaCCeValue = New TProcEvento
                ' Must be set before the lookup, because ConsultarInformacoesParaServicoNotaFiscal
                ' queries the invoice by this type.
                Me.TipoNfValue = TipoNF
                'Consultar informações setadas na nota fiscal
                If Not ConsultarInformacoesParaServicoNotaFiscal(EmpresaNf, NumNf) Then Exit Sub

                'Depois de consultado se é possível processar qual serviço a nota fiscal deseja realizar
                'Se já tiver alguma mensagem pendente não irá continuar a consultar.
                CriarServicos(EmpresaNf, NumNf, NomeCertificadoDigital, NumeroPIN, ModoHomologacao)
                ' These are assigned only after the lookup succeeds. If the invoice is not found,
                ' they stay 0, and the consult methods would then use 0 as the company and invoice
                ' number.
                Me.EmpresaNfValue = EmpresaNf
                Me.NumNfValue = NumNf

            Catch ex As Exception
                Throw 'Jogar o erro para quem chamou! (Generalizando)
            End Try

        End Sub
#End Region

#Region " Métodos privados "
        Public ReadOnly Property MensagensPendenciasCCe() As String
            Get
                Return Me.MensagensPendenciasCCeValue
            End Get
        End Property
        ''' <summary>
        ''' Ira consultar as informação referente a nota fiscal que deseja realizar a carta
        ''' </summary>
        ''' <param name="EmpresaNf"></param>
        ''' <param name="NumNf"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ConsultarInformacoesParaServicoNotaFiscal(ByVal EmpresaNf As Integer, ByVal NumNf As Integer) As Boolean

            Try

                Dim Procedimento As New GerNotaFiscal
                ' On an empty recordset, the function records a "not found" message and returns
                ' False, which makes the constructor skip service creation.
                Dim FSNfe As UAUADODB.Recordset = Procedimento.ConsultarNotaFiscalDadosNFe(EmpresaNf, NumNf, TipoNfValue)

                'Caso não tenha o registro, então retorne falso
                If FSNfe.EOF Then
                    Me.MensagensPendenciasCCeValue &= "Não foi encontrado nenhuma nota fiscal para a empresa " & EmpresaNf & ", e código de controle " & NumNf & "." & vbCrLf
                    Return False
                End If
                'Retorna a empresa de escrituração
                Me.EmpresaEscrNfValue = CType(FSNfe.Fields("EmpresaEscr_nf").Value, Integer)

                'Retorna o codigo do IBGE referente a nota
                If SomenteNumeros((FSNfe.Fields("Emitente_CodIBGE_NfEnd").Value)).Length > 1 Then
                    ' The state code is taken from the first two characters of the stored IBGE
                    ' value. For example, "1234567" yields 12.
                    Me.CodigoIBGEValue = CType(FSNfe.Fields("Emitente_CodIBGE_NfEnd").Value.ToString.Substring(0, 2), Integer)
                Else
                    Me.MensagensPendenciasCCeValue &= "Não foi informado o código do IBGE para a NF-e que deseja realizar o serviços da carta de correção eletrônica." & vbCrLf
                    Return False
                End If

                'Caso tenha conseguido receber a consulta da nota, agora vamos ver quais informaçoes vamos pegar
                'Do lote que vamos precisar para criar o lote
                If IsNumeric(FSNfe.Fields("NumLote_nfle").Value) Then
                    ' A non-numeric lot column, such as a null, falls back to lot number 1.
                    Me.NumeroLoteValue = CType(FSNfe.Fields("NumLote_nfle").Value, Integer)
                Else
                    Me.NumeroLoteValue = 1
                End If

                Me.CpfCnpjEmpresaEscrValue = ParaString(FSNfe.Fields("Emitente_CNPJ_NfEnd").Value)
                ' The integer read from the record is stored directly as a TipoPessoa value.
                Me.TipoPessoaEmpresaEscrValue = ParaInteiro(FSNfe.Fields("Emitente_TipoPes_NfEnd").Value)

                Return True
            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary>
        ''' A state that is not enabled, or a service that lacks correction letters, ends this
        ''' routine with a pending message. In that case the certificate, PIN and company are never
        ''' set on the service.
        ''' </summary>
        Private Sub CriarServicos(ByVal EmpresaNf As Int32, ByVal NumNf As Int32,
                                  ByVal NomeCertificado As String, ByVal NumeroPin As String, ByVal ModoHomologacao As Boolean)

            Try
                Dim UtilNF As NFUtilitarios = New NFUtilitarios

                'Caso o código do banco seja x, o estado ainda não foi homologado.
                If Not UtilNF.EstadoEstaHomologado(Me.CodigoIBGEValue) Then
                    Me.MensagensPendenciasCCeValue &= "O estado da cidade da empresa de escrituração da nota fiscal não está homologado para realizar este serviço." & vbCrLf
                    Exit Sub
                End If

                Me.ServicoNFeValue = ServicosSefaz.CriarInstanciaServicoNFe(Me.CodigoIBGEValue, ModoHomologacao)
                If Not PodeRealizarServicoNFe() Then Exit Sub
                ' The message container is bound to this company and invoice, so later pending
                ' text and observations refer to them.
                Me.ServicoNFeValue.MensagensInfo = NFeMensagens.CriarMensagensServicoCartaCorrecaoCCe(EmpresaNf, NumNf)
                Me.ServicoNFeValue.NomeCertificadoDigital = NomeCertificado
                Me.ServicoNFeValue.NumeroPINCertificadoDigital = NumeroPin
                Me.ServicoNFeValue.EmpresaEscrituracao = EmpresaEscrNfValue

            Catch ex As Exception
                Throw
            End Try

        End Sub
        ''' <summary>
        ''' This is also the guard against a missing service: Nothing is reported the same way as a
        ''' state without the correction-letter service.
        ''' </summary>
        Public Function PodeRealizarServicoNFe() As Boolean
            Try
                'caso não tenha o serviço de carta de correção
                If Me.ServicoNFe Is Nothing OrElse Not Me.ServicoNFe.EstadoPossuiCCe Then
                    Me.MensagensPendenciasCCeValue &= "O estado para qual deseja realizar o serviço de correção da NF-e não possui o serviço. Não será realizado a correção da NF-e." & vbCrLf
                    Return False
                End If

                Return True

            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Prepare, send, then require a satisfactory correction-letter consult. Each failing step
        ''' returns False without throwing.
        ''' </summary>
        Public Function ServicoConsultarNFe() As Boolean

            Try

                'Preparar Servico de consultar nota fiscal
                If Not Me.ServicoNFe.ServicoConsultarNFePreparar(Me.EmpresaNfValue, Me.NumNfValue, Me.TipoNfValue, False) Then
                    Return False
                End If

                'Caso consiga transmitir a consulta por NFe
                If Not Me.ServicoNFe.ServicoConsultarNFeEnviar Then
                    ' A send failure is reported through the service's event handler, using the
                    ' accumulated message text.
                    Me.ServicoNFe.NFeEventos.onPendenciasExecucao(Me.ServicoNFe.MensagensInfo.RetornaMensagem)
                    Return False
                End If

                'Caso consiga fazer ela de forma satifatória, porém não encontrar nenhuma carta de correção,
                'precisa retornar falso
                If Not Me.ServicoNFe.ConsultarCCeSatisfatorio Then
                    ' Pending messages from an unsatisfactory consult are saved as the invoice's
                    ' service observation before returning False.
                    If Me.ServicoNFe.MensagensInfo.ExistePendencias Then
                        Dim Procedimento As New GerNotaFiscal
                        Procedimento.AtualizarObservacaoServicoNfe(Me.EmpresaNfValue, Me.NumNfValue, Me.ServicoNFe.MensagensInfo.RetornaMensagem, Me.TipoNfValue)
                    End If
                    Return False
                End If

                'Caso tenha conseguido obter retorno da SEFAZ, com a consulta da NFe
                Return True

            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary>
        ''' The lot is built by the service from the stored lot number, issuer data, correction
        ''' text, sequence number and fixed version. GravarArquivo lets the user save both the sent
        ''' and received XML.
        ''' </summary>
        Public Function ServicoCartaCorrecaoEnviar(ByVal MensagemCorrecao As String, ByVal NumeroSeq As Integer, ByVal GravarArquivo As Boolean) As Boolean

            Try

                'Preparar servico de cartaCorrecao
                Me.LoteTransmissaoValue = Me.ServicoNFe.ServicoCCePreparar(Me.NumeroLoteValue, Me.CpfCnpjEmpresaEscrValue, Me.TipoPessoaEmpresaEscrValue,
                                                                            MensagemCorrecao, NumeroSeq, Me.VersaoCCe, GravarArquivo)

                Dim XmlDocument As XmlDocument = Me.LoteTransmissaoValue.DocumentoXMLEnvio

                If Not Me.ServicoNFe.ServicoCCeEnviar(XmlDocument) Then
                    Me.ServicoNFe.NFeEventos.onPendenciasExecucao("Não obteve retorno do WebService da SEFAZ. Tente novamente mais tarde.")
                    Return False
                End If

                ' Assigning the reply runs CCeLote's parsing setter, which fills its status
                ' messages. The next line needs retEvento to have at least one element; if parsing
                ' stopped early, the resulting exception is rethrown to the caller.
                Me.LoteTransmissaoValue.DocumentoXMLRetorno = Me.ServicoNFe.DocumentoXMLCCeRetorno
                Me.EstruturaCCe.retEvento = Me.LoteTransmissaoValue.DadosProcesso.retEvento(0)
                Return True

            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Adds one message for the batch result and one for the event result. Each falls back to
        ''' the fixed "A99" text when the reply gave no status. The method then returns the lot's
        ''' validity check.
        ''' </summary>
        Public Function RealizouServicoComSucesso() As Boolean

            If String.IsNullOrEmpty(LoteTransmissaoValue.MensagemProcessamentoLote) Then
                Me.ServicoNFe.MensagensInfo.MensagensAdd("Resultado do processamento do lote da carta de correção: A99 - A SEFAZ não retornou nenhum resultado do processamento.")
            Else
                Me.ServicoNFe.MensagensInfo.MensagensAdd("Resultado do processamento do lote da carta de correção: " & LoteTransmissaoValue.MensagemProcessamentoLote)
            End If

            If String.IsNullOrEmpty(LoteTransmissaoValue.MensagemProcessamentoCCe) Then
                Me.ServicoNFe.MensagensInfo.MensagensAdd("Resultado do processamento do envio da carta de correção: A99 - A SEFAZ não retornou nenhum resultado do processamento.")
            Else
                Me.ServicoNFe.MensagensInfo.MensagensAdd("Resultado do processamento do envio da carta de correção: " & Me.LoteTransmissaoValue.MensagemProcessamentoCCe)
            End If

            Return LoteTransmissaoValue.RetornoSefazEhValido
        End Function

        ''' <summary>
        ''' Returns the serialized event-plus-reply document when the reply is valid, and an empty
        ''' string otherwise.
        ''' </summary>
        Public ReadOnly Property ArquivoCartaCorrecao() As String
            Get
                If LoteTransmissaoValue.RetornoSefazEhValido() Then
                    Return LoteTransmissaoValue.DocumentoXMLCliente.OuterXml
                Else
                    Return ""
                End If
            End Get
        End Property
#End Region

    End Class

End Namespace
