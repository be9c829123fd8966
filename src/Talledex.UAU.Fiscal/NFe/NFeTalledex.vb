' Drives electronic invoice (NF-e) transmission for one state. A caller first initialises the
' object, which takes the state from the first two digits of an IBGE code and obtains an
' INFeServicos implementation from ServicosSefaz; that service's event object then carries every
' alert, question and pending message. Lot creation checks each requested invoice, groups the
' valid ones into lots of at most 50 and sends each lot. Sending, receipt lookup, cancellation and
' single-invoice lookup each copy the stored certificate, PIN, user and company into the service,
' then run its prepare, send and receive steps in that order, stopping at the first failure. Other
' functions decide whether an invoice or lot may be removed, returning a PermissaoNFe value, or
' fetch stored XML for saving; every operation needs an initialisation method to have run, since
' only that assigns the service and the event object.
Imports Talledex.UAU.Comp.Constante
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.NFe.Interfaces
Imports Talledex.UAU.Fiscal.NFe.Estrutura
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.Eventos
Imports System.Text
Imports Talledex.UAU.WUI.CaixaDeDialogo
Imports System.Runtime.InteropServices

Namespace NFe
''' <summary>
''' ComClass exposes this class and its public members to COM clients; the nested lot class below is
''' exposed the same way.
''' </summary>
<ComClass()> _
Public Class NFeTalledex

#Region " Variaveis Privadas "

    ''' <summary>
    ''' Set only by CriarInstanciaNFe and reused by every operation; each operation replaces its
    ''' MensagensInfo, so messages read from it after a call belong to that call.
    ''' </summary>
    Private ServicoNFe As INFeServicos


    ''' <summary>
    ''' Two-digit state code the current service was created for; CriarInstanciaNFe compares against
    ''' it to decide whether the existing service can be kept.
    ''' </summary>
    Private CodigoIBGEValue As CodigoEstadoIBGE

    ''' <summary>
    ''' Defaults to True; it is read only when a new service is created, not on each operation.
    ''' </summary>
    Private ModoHomologacaoValue As Boolean = True

    ''' <summary>
    ''' Company, certificate name, PIN and user are set only by InicializarNFeCompleto and copied
    ''' into the service at the start of each operation; after InicializarNFeSimples alone they keep
    ''' their earlier values, Nothing or zero on a fresh object.
    ''' </summary>
    Private EmpresaEscr_nfValue As Integer

    Private NomeCertificadoDigitalSelecionadoValue As String

    Private NumeroPINValue As String

    ''' <summary>
    ''' Defaults to "MY"; stored and exposed through LocalCertificadoDigital, but none of the
    ''' operations here passes it to the service.
    ''' </summary>
    Private LocalCertificadoDigitalValue As String = "MY"

    Private UsuarioLogadoValue As String

    ''' <summary>
    ''' Taken from the service in CriarInstanciaNFe and replaced whenever a new service is created.
    ''' </summary>
    Private NFeEventosValue As NFTalledexEventos

#End Region

#Region " Metodos Publicos"

    ''' <summary>
    ''' Stores every setting later operations read, then creates or reuses the state service; the
    ''' optional store name defaults to "MY".
    ''' </summary>
    Public Sub InicializarNFeCompleto(ByVal EmpresaEscrituracao As Integer, _
                                      ByVal UsuarioUAU As String, _
                                      ByVal CodigoIBGEEstado As Integer, _
                                      ByVal NomeCertificadoDigital As String, _
                                      ByVal NumeroPinCertificadoDigital As String, _
                                      ByVal SistemaEmHomologacao As Boolean, _
                                      Optional ByVal NomeLocalCertificadosDigital As String = "MY")

        Try

            ModoHomologacaoValue = SistemaEmHomologacao

            EmpresaEscr_nfValue = EmpresaEscrituracao

            UsuarioLogadoValue = UsuarioUAU

            NomeCertificadoDigitalSelecionadoValue = NomeCertificadoDigital

            NumeroPINValue = NumeroPinCertificadoDigital

            LocalCertificadoDigitalValue = NomeLocalCertificadosDigital

            ' Called last so ModoHomologacaoValue is already set when a new service is built with
            ' it; a failure here leaves the settings above already changed.
            CriarInstanciaNFe(CodigoIBGEEstado)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets only the state and the homologation flag; credentials, user and company keep whatever
    ''' values they already had.
    ''' </summary>
    Public Sub InicializarNFeSimples(ByVal CodigoIBGEEstado As Integer, Optional ByVal SistemaEmHomologacao As Boolean = True)
        Try

            ModoHomologacaoValue = SistemaEmHomologacao

            CriarInstanciaNFe(CodigoIBGEEstado)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when the licence check fails, when no lot was created and there are
    ''' pending messages, or through ErrosPadrao. Failures while sending individual lots are
    ''' reported through onPendenciasExecucao but still end in True. An empty selection creates no
    ''' lot and returns True without raising any event.
    ''' </summary>
    Public Function CriarEEnviarLote(ByVal EmpresaEscr As Integer, _
                                     ByVal NotasFiscaisLote As NotasFiscaisLoteNFeInfo, _
                                     ByVal GravarArquivos As Boolean) As Boolean

        Dim GerNotaFiscal As New GerNotaFiscal

        Dim Mensagens As NFeMensagens = Nothing

        ' Ids of the lots created in this call, in creation order; the last entry is the lot
        ' currently being filled.
        Dim listaLote As New List(Of Integer)
        Dim NumeroLoteGerado As Integer = 0

        Dim MensagemValidacao As String
        Dim MensagemPendencias As String = ""
        ' Counts invoices added to the current lot and is reset once it reaches 50.
        Dim QuantidadeNota As Integer = 0

        ' True when the next valid invoice must open a new lot, so no lot is created until an
        ' invoice passes validation.
        Dim CriarNovoLote As Boolean = True

        Try

            ' The licence is checked against the full number of selected invoices before any
            ' invoice is examined, so a failure here creates no lot.
            Dim resultadoValidaLicenca As ResultadoExecucao = GerNotaFiscal.ValidaLicencaTransmissaoNF(System.DateTime.Now(), NotasFiscaisLote.QuantidadeNFe)
            If Not resultadoValidaLicenca.Sucesso Then
                NFeEventos.onPendenciasExecucao(resultadoValidaLicenca.Mensagem)
                Return False
            End If

            For Contador = 0 To NotasFiscaisLote.QuantidadeNFe - 1

                ' A fresh message collector per invoice, so each invoice's pending messages are
                ' appended as a separate block to MensagemPendencias.
                Mensagens = NFeMensagens.CriarMensagensServicoCriarEnviarLote(NotasFiscaisLote.ChaveNFe(Contador).EmpresaNf, NotasFiscaisLote.ChaveNFe(Contador).NumNf)

                ' An empty builder means every check passed for this invoice.
                MensagemValidacao = PodeAdicionarNotaFiscalNoLoteNFe(EmpresaEscr, NotasFiscaisLote.ChaveNFe(Contador).EmpresaNf, NotasFiscaisLote.ChaveNFe(Contador).NumNf, NotasFiscaisLote.ChaveNFe(Contador).TipoNFe).ToString

                If String.IsNullOrEmpty(MensagemValidacao) Then

                    If CriarNovoLote Then

                        ' InserirNotaFiscalLoteNFe returns the new lot's id, which becomes the
                        ' target for this invoice and the following ones.
                        listaLote.Add(GerNotaFiscal.InserirNotaFiscalLoteNFe(EmpresaEscr, Date.Now(), "", "", ""))

                        CriarNovoLote = False

                    End If

                    ' The final True adds the invoice to the lot, always the newest one in
                    ' listaLote.
                    GerNotaFiscal.AdicionarExcluirNotaFicalNoLoteDeNFe(NotasFiscaisLote.ChaveNFe(Contador).EmpresaNf, _
                                                                       NotasFiscaisLote.ChaveNFe(Contador).NumNf, _
                                                                       listaLote(listaLote.Count - 1), _
                                                                       NotasFiscaisLote.ChaveNFe(Contador).TipoNFe, True)

                    QuantidadeNota += 1

                    ' Example: with 120 valid invoices the counter reaches 50 at the 50th and the
                    ' 100th, giving lots of 50, 50 and 20; rejected invoices never advance the
                    ' counter.
                    If QuantidadeNota >= 50 Then
                        QuantidadeNota = 0


                        CriarNovoLote = True
                    End If
                Else
                    Mensagens.MensagensAdd(MensagemValidacao)
                End If


                ' Each invoice's messages are followed by a blank line to separate them from the
                ' next invoice.
                If Mensagens.ExistePendencias Then MensagemPendencias &= Mensagens.RetornaMensagem() & vbCrLf & vbCrLf
            Next

            ' If at least one lot exists, rejected invoices do not stop the sending; their
            ' messages are reported together with the sending results at the end.
            If listaLote.Count = 0 AndAlso Not String.IsNullOrEmpty(MensagemPendencias) Then
                NFeEventos.onPendenciasExecucao(MensagemPendencias)

                Return False
            End If


            For Contador = 0 To listaLote.Count - 1
                ' DipararMensagem is False so each lot's errors are collected here instead of
                ' raising one event per lot; the text is read from ServicoNFe.MensagensInfo, which
                ' EnviarLote set up for that lot.
                If Not EnviarLote(listaLote(Contador), GravarArquivos, False) Then
                    MensagemPendencias &= ServicoNFe.MensagensInfo.RetornaMensagem()
                End If
            Next

            ' A single event carries both the validation and the sending messages.
            If Not String.IsNullOrEmpty(MensagemPendencias) Then NFeEventos.onPendenciasExecucao(MensagemPendencias)

            Return True

        Catch ex As Exception
            ' ErrosPadrao reports the exception and returns True, turning it into a False result;
            ' the exception is rethrown only if that report could not be built.
            If ErrosPadrao(ex) Then Return False

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the service's lot steps for an existing lot id; DipararMensagem controls only whether a
    ''' failing step raises onPendenciasExecucao, while the message stays in
    ''' ServicoNFe.MensagensInfo either way.
    ''' </summary>
    Public Function EnviarLote(ByVal idLote As Integer, ByVal GravarArquivos As Boolean, Optional ByVal DipararMensagem As Boolean = True) As Boolean
        Try

            ' Replaced before anything else so messages left from a previous lot or operation are
            ' not reported for this one.
            ServicoNFe.MensagensInfo = NFeMensagens.CriarMensagensServicoEnviarLote(idLote)

            ' Credentials are copied on every call, so a later InicializarNFeCompleto for the same
            ' state takes effect on the next operation without creating a new service.
            ServicoNFe.NomeCertificadoDigital = NomeCertificadoDigitalSelecionado
            ServicoNFe.NumeroPINCertificadoDigital = NumeroPIN
            ServicoNFe.UsuarioUAU = UsuarioLogado
            ServicoNFe.EmpresaEscrituracao = EmpresaEscr_nf

            ' The three steps run in this order and the first that returns False ends the call, so
            ' later steps never run after a failure.
            If Not ServicoNFe.ServicoLoteNFePreparar(idLote, GravarArquivos) Then
                If DipararMensagem Then NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

            If Not ServicoNFe.ServicoLoteNFeEnviar() Then
                If DipararMensagem Then NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

            If Not ServicoNFe.ServicoLoteNFeReceber() Then
                If DipararMensagem Then NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

        Catch ex As Exception
            If ErrosPadrao(ex) Then Return False

            Throw
        Finally
            ' Runs on every exit, including the early Returns and rethrown exceptions, so the
            ' invoice dictionary instance is discarded after each operation.
            DicionarioNotaFiscal.DiposeInstanceDicionarioNFe()
        End Try

        ' Reached only when all three steps succeeded.
        Return True
    End Function

    ''' <summary>
    ''' Same sequence as EnviarLote for the lot receipt lookup, but a failing step always raises
    ''' onPendenciasExecucao.
    ''' </summary>
    Public Function ConsultarReciboLote(ByVal idLote As Integer, ByVal GravarArquivos As Boolean) As Boolean
        Try

            ServicoNFe.MensagensInfo = NFeMensagens.CriarMensagensServicoConsultarReciboLote(idLote)

            ServicoNFe.NomeCertificadoDigital = NomeCertificadoDigitalSelecionado
            ServicoNFe.NumeroPINCertificadoDigital = NumeroPIN
            ServicoNFe.UsuarioUAU = UsuarioLogado
            ServicoNFe.EmpresaEscrituracao = EmpresaEscr_nf

            If Not ServicoNFe.ServicoConsultarLoteNFePreparar(idLote, GravarArquivos) Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

            If Not ServicoNFe.ServicoConsultarLoteNFeEnviar() Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

            If Not ServicoNFe.ServicoConsultarLoteNFeReceber() Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

        Catch ex As Exception
            If ErrosPadrao(ex) Then Return False
            Throw
        Finally
            DicionarioNotaFiscal.DiposeInstanceDicionarioNFe()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Sends a cancellation with the given reason for one invoice; messages are collected under
    ''' that invoice's company and number, and a failing step always raises onPendenciasExecucao.
    ''' </summary>
    Public Function CancelarNFe(ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal MotivoCancelamento As String, ByVal TipoNF As TipoNotaFiscais, ByVal GravarArquivos As Boolean) As Boolean
        Try

            ServicoNFe.MensagensInfo = NFeMensagens.CriarMensagensServicoCancelarNfe(Empresa, NumNf)

            ServicoNFe.NomeCertificadoDigital = NomeCertificadoDigitalSelecionado
            ServicoNFe.NumeroPINCertificadoDigital = NumeroPIN
            ServicoNFe.UsuarioUAU = UsuarioLogado
            ServicoNFe.EmpresaEscrituracao = EmpresaEscr_nf

            If Not ServicoNFe.ServicoCancelarNFePreparar(Empresa, NumNf, MotivoCancelamento, TipoNF, GravarArquivos) Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

            If Not ServicoNFe.ServicoCancelarNFeEnviar() Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

            If Not ServicoNFe.ServicoCancelarNFeReceber() Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If
        Catch ex As Exception
            If ErrosPadrao(ex) Then Return False
            Throw
        Finally
            DicionarioNotaFiscal.DiposeInstanceDicionarioNFe()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Looks up one invoice through the service's prepare, send and receive steps, reporting the
    ''' messages of the first step that fails.
    ''' </summary>
    Public Function ConsultarNFe(ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal TipoNF As TipoNotaFiscais, ByVal GravarArquivos As Boolean) As Boolean
        Try

            ServicoNFe.MensagensInfo = NFeMensagens.CriarMensagensServicoConsultarNfe(Empresa, NumNf)

            ServicoNFe.NomeCertificadoDigital = NomeCertificadoDigitalSelecionado
            ServicoNFe.NumeroPINCertificadoDigital = NumeroPIN
            ServicoNFe.UsuarioUAU = UsuarioLogado
            ServicoNFe.EmpresaEscrituracao = EmpresaEscr_nf

            If Not ServicoNFe.ServicoConsultarNFePreparar(Empresa, NumNf, TipoNF, GravarArquivos) Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

            If Not ServicoNFe.ServicoConsultarNFeEnviar() Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

            If Not ServicoNFe.ServicoConsultarNFeReceber() Then
                NFeEventos.onPendenciasExecucao(ServicoNFe.MensagensInfo.RetornaMensagem())
                Return False
            End If

        Catch ex As Exception
            If ErrosPadrao(ex) Then Return False
            Throw
        Finally
            DicionarioNotaFiscal.DiposeInstanceDicionarioNFe()
        End Try
        Return True
    End Function

#End Region

#Region " Propriedades "

    ''' <summary>
    ''' Read-only views of the stored settings; they change only through the initialisation methods.
    ''' </summary>
    Public ReadOnly Property NomeCertificadoDigitalSelecionado() As String
        Get
            Return NomeCertificadoDigitalSelecionadoValue
        End Get
    End Property

    Public ReadOnly Property NumeroPIN() As String
        Get
            Return NumeroPINValue
        End Get
    End Property

    Public ReadOnly Property LocalCertificadoDigital() As String
        Get
            Return LocalCertificadoDigitalValue
        End Get
    End Property

    ''' <summary>
    ''' Holds the two-digit code derived in CriarInstanciaNFe, not the full code that was passed in.
    ''' </summary>
    Public ReadOnly Property CodigoIBGE() As CodigoEstadoIBGE
        Get
            Return CodigoIBGEValue
        End Get
    End Property

    Public ReadOnly Property ModoHomologacao() As Boolean
        Get
            Return ModoHomologacaoValue
        End Get
    End Property

    Public ReadOnly Property UsuarioLogado() As String
        Get
            Return UsuarioLogadoValue
        End Get
    End Property

    Public ReadOnly Property EmpresaEscr_nf() As Integer
        Get
            Return EmpresaEscr_nfValue
        End Get
    End Property

    ''' <summary>
    ''' Nothing until a service has been created.
    ''' </summary>
    Public ReadOnly Property NFeEventos() As NFTalledexEventos
        Get
            Return NFeEventosValue
        End Get
    End Property

    ''' <summary>
    ''' Gives callers direct access to the current service, including the messages of its last
    ''' operation.
    ''' </summary>
    Public ReadOnly Property NFeServicos() As INFeServicos
        Get
            Return ServicoNFe
        End Get
    End Property


#End Region

#Region " Metodos Privados "

    ''' <summary>
    ''' Creates the state service only when needed: if a service exists for the same two-digit state
    ''' it is kept, even if the homologation flag has changed since it was created.
    ''' </summary>
    Private Sub CriarInstanciaNFe(ByVal CodigoIBGEEstado As Integer)

        Try

            ' Takes the first two digits of the decimal text, e.g. 3550308 gives 35 and 35 stays
            ' 35; a one-digit value makes Substring throw, and the exception is rethrown to the
            ' caller.
            Dim CodigoIBGE As Integer = CInt(CodigoIBGEEstado.ToString.Substring(0, 2))

            If CodigoIBGEValue = CInt(CodigoIBGE) AndAlso Not ServicoNFe Is Nothing Then
                Exit Sub
            End If

            CodigoIBGEValue = CodigoIBGE

            ServicoNFe = ServicosSefaz.CriarInstanciaServicoNFe(CodigoIBGEValue, ModoHomologacao)

            ' The event object comes from the service, so every alert, question and message this
            ' class raises goes through the service's events.
            NFeEventosValue = ServicoNFe.NFeEventos

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Raises onPendenciasExecucao with a generic explanation plus the exception's message and
    ''' stack trace, then returns True so the caller returns False; it returns False, so the caller
    ''' rethrows, only if building the text fails.
    ''' </summary>
    Private Function ErrosPadrao(ByVal ex As System.Exception) As Boolean

        Dim MensagemPendencia As String = ""

        Try

            MensagemPendencia = "Não foi possível concluir o serviço de entrega e comunicação com o webservice da SEFAZ do seu estado. As possíveis causas são:" & vbCrLf & _
                            " 1 - O WebService da SEFAZ está fora do ar." & vbCrLf & _
                            " 2 - A Internet não está funcionando." & vbCrLf & _
                            " 3 - O usuário não tem permissão para acessar a internet, ou não tem permissão para acessar o WebService da SEFAZ." & vbCrLf & _
                            " 4 - Alguma informação inconsistente ao gerar o XML de envio." & vbCrLf & _
                            " 5 - Outra informação não mencionada acima." & vbCrLf & vbCrLf & _
                            " Informações complementares:" & vbCrLf


            ' With a Nothing exception only the generic text is sent.
            If Not ex Is Nothing Then

                MensagemPendencia &= " - Mensagem informada pelo serviço que foi executado:" & vbCrLf & _
                                            " - " & ex.Message & vbCrLf & _
                                            " - Local: " & vbCrLf & _
                                            " - " & ex.StackTrace

            End If

        Catch
            Return False
        End Try

        ' Raised outside the Try, so an exception from the event itself is not turned into False
        ' and leaves the calling method.
        NFeEventos.onPendenciasExecucao(MensagemPendencia)

        Return True
    End Function

    ''' <summary>
    ''' Delegates to NFUtilitarios with the code as given; PodeAdicionarNotaFiscalNoLoteNFe applies
    ''' the same check to the invoice's emitter code.
    ''' </summary>
    Public Function EstadoEstaHomologado(ByVal CodigoIbge As Integer) As Boolean
        Try
            Dim NFUtilitarios As New NFUtilitarios

            Return NFUtilitarios.EstadoEstaHomologado(CodigoIbge)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Result codes by path: 5 invoice not found, 4 situation other than Aprovado, 3 no stored XML
    ''' for the chosen file, 0 authorization XML returned, 1 cancellation XML returned. The ByRef
    ''' content and name are set only for 0 and 1; the CCe outputs are filled for the authorization
    ''' file and cleared when the XML is empty.
    ''' </summary>
    Public Function VerificaSePodeSalvarEnviarArquivoXML(ByVal Empresa As Integer, _
                                                         ByVal NumNf As Integer, _
                                                         ByRef NomeArquivoSalvo As String, _
                                                         ByRef ConteudoArquivo As String, _
                                                         Optional ByVal ArquivoSeraSalvo As ArquivosNFe = ArquivosNFe.ArquivoCorrente, _
                                                         Optional ByRef ConteudoArquivoCCe As String = "", _
                                                         Optional ByRef NomeArquivoCCe As String = "", _
                                                         Optional ByVal TipoNota As TipoNotaFiscais = TipoNotaFiscais.Saida) As Integer

        Dim GerNotaFiscal As New GerNotaFiscal

        Try

            ' This one record supplies the situation, the cancellation protocol and the access key
            ' used below.
            Dim recNotaFiscal As UAUADODB.Recordset = GerNotaFiscal.ConsultarNotaFiscalDadosNFe(Empresa, NumNf, TipoNota)

            If recNotaFiscal.EOF Then

                Return 5

            ElseIf recNotaFiscal.Fields("Situacao_nfe").Value <> SituacaoNFe.Aprovado Then

                Return 4

            Else

                ' ArquivoCorrente resolves to the cancellation file when a cancellation protocol
                ' is stored, otherwise to the authorization file; below, any value other than
                ' ArquivoAutorizacao takes the cancellation branch.
                If ArquivoSeraSalvo = ArquivosNFe.ArquivoCorrente Then
                    If ParaString(recNotaFiscal.Fields("ProtocoloCancelamento_nfe").Value) <> "" Then
                        ArquivoSeraSalvo = ArquivosNFe.ArquivoCancelamento
                    Else
                        ArquivoSeraSalvo = ArquivosNFe.ArquivoAutorizacao
                    End If
                End If

                Dim xml As String

                ' The access key is the base of every file name, e.g. key K yields K-procnfe.xml,
                ' K-proccce.xml or K-can.xml.
                Dim NomeArquivo As String = ParaString(recNotaFiscal.Fields("ChaveNFe_nfe").Value)

                If ArquivoSeraSalvo = ArquivosNFe.ArquivoAutorizacao Then

                    ' The CCe XML may be empty; the caller decides from its content whether to
                    ' write that file.
                    ConteudoArquivoCCe = GerNotaFiscal.BuscarXMLCCe(Empresa, NumNf)
                    NomeArquivoCCe = NomeArquivo & "-proccce.xml"

                    xml = GerNotaFiscal.BuscarXMLNFe(Empresa, NumNf, TipoNota)
                    NomeArquivo &= "-procnfe.xml"
                Else
                    xml = GerNotaFiscal.BuscarXMLCanceladoNFe(Empresa, NumNf, TipoNota)
                    NomeArquivo &= "-can.xml"
                End If

                ' Clearing the CCe outputs here keeps a CCe from being saved without its invoice
                ' XML.
                If String.IsNullOrEmpty(xml) Then
                    ConteudoArquivoCCe = String.Empty
                    NomeArquivoCCe = String.Empty
                    Return 3
                Else

                    ConteudoArquivo = xml

                    NomeArquivoSalvo = NomeArquivo

                    If ArquivoSeraSalvo = ArquivosNFe.ArquivoAutorizacao Then
                        Return 0
                    Else
                        Return 1
                    End If

                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the code from VerificaSePodeSalvarEnviarArquivoXML; codes other than 0 and 1 are
    ''' returned without opening any dialog.
    ''' </summary>
    Public Function SalvarArquivoXMLNFe(ByVal empresa As Integer, ByVal NumNf As Integer, ByRef NomeArquivoSalvo As String, Optional ByVal ArquivoSeraSalvo As ArquivosNFe = ArquivosNFe.ArquivoCorrente, Optional ByVal TipoNota As TipoNotaFiscais = TipoNotaFiscais.Saida) As Integer

        Dim xml As String = ""

        Dim RetornoFuncao As Integer

        Dim ConteudoArquivoCCe As String = ""

        Dim NomeArquivoCCe As String = ""

        Dim caixa As CaixaDeDialogo

        Try

            ' Cleared first so the caller sees an empty name when no file was available.
            NomeArquivoSalvo = ""

            RetornoFuncao = VerificaSePodeSalvarEnviarArquivoXML(empresa, NumNf, NomeArquivoSalvo, xml, ArquivoSeraSalvo, ConteudoArquivoCCe, NomeArquivoCCe, TipoNota)

            If RetornoFuncao <> 0 AndAlso RetornoFuncao <> 1 Then
                Return RetornoFuncao
            End If

            ' Opened only after a successful check; if the user cancels the folder choice nothing
            ' is written, yet the result is still 0 or 1 and NomeArquivoSalvo still holds the
            ' computed name.
            caixa = New CaixaDeDialogo()

            If caixa.SelecionarPasta Then

                ' Both files are written as UTF-8 to the same selected folder, the CCe file only
                ' when content was found.
                caixa.SalvarArquivoPastaSelecionada(xml, NomeArquivoSalvo, "UTF8")
                If Not String.IsNullOrEmpty(ConteudoArquivoCCe) Then
                    caixa.SalvarArquivoPastaSelecionada(ConteudoArquivoCCe, NomeArquivoCCe, "UTF8")
                End If
                NomeArquivoSalvo = NomeArquivoSalvo
            End If

            Return RetornoFuncao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the checks of PodeRemoverNFeDoLote silently for every invoice in the lot, then applies
    ''' a lot-level check on the receipt number.
    ''' </summary>
    Public Function PodeExcluirLoteNFe(ByVal NumNfle As Integer, Optional ByVal DispararMensagem As Boolean = True) As PermissaoNFe

        Dim GerNotaFiscal As New GerNotaFiscal

        Dim recLoteNFE As UAUADODB.Recordset

        Dim retorno As PermissaoNFe = PermissaoNFe.PodeExecutar

        Try

            recLoteNFE = GerNotaFiscal.ConsultarLoteNFe(NumNfle)

            Do Until recLoteNFE.EOF

                ' Field values are passed as read, with EntradaSaida used as the invoice type.
                Dim PermissaoNota As PermissaoNFe = PodeRemoverNFeDoLote(recLoteNFE.Fields("Empresa_nf").Value, recLoteNFE.Fields("Num_nf").Value, recLoteNFE.Fields("EntradaSaida").Value, False)

                Select Case PermissaoNota
                    ' One invoice that cannot be removed blocks the whole lot and ends the loop at
                    ' once.
                    Case PermissaoNFe.NaoPodeExecutar

                        If DispararMensagem Then
                            NFeEventos.onExecutarAlerta("Não será possível excluir este lote de NF-e. Existem NF-e aprovadas neste lote.")
                        End If

                        Return PermissaoNFe.NaoPodeExecutar

                    ' Otherwise keeps the greatest PermissaoNFe value seen so far, so the result
                    ' follows the most demanding invoice.
                    Case Is > retorno
                        retorno = PermissaoNota
                End Select

                recLoteNFE.MoveNext()
            Loop

            ' Rewinds so NumRecibo_nfle is read from the first row.
            recLoteNFE.MoveFirst()

            ' A receipt number, or an invoice needing approval, calls for confirmation: with
            ' messages on, the user's answer decides between PodeExecutar and NaoPodeExecutar;
            ' with messages off, PodeExecutarComAprovacao is returned for the caller to handle.
            If Not String.IsNullOrEmpty(ParaString(recLoteNFE.Fields("NumRecibo_nfle").Value)) OrElse retorno = PermissaoNFe.PodeExecutarComAprovacao Then

                If DispararMensagem Then

                    If NFeEventos.onExecutarPergunta("ATENÇÃO!" & vbCrLf & vbCrLf & _
                                                     "Este lote possuí pendência de informação com a SEFAZ, a remoção deste lote pode ocasionar inconsitência de informação do sistema com a SEFAZ. Você só deve remover este lote se tiver certeza que existe um problema no processamento da SEFAZ " & vbCrLf & _
                                                     "Para remover este lote será necessário ter permissão de aprovação." & vbCrLf & vbCrLf & _
                                                     "Deseja excluir o lote de NF-e?", PermissaoNFe.PodeExecutarComAprovacao) Then

                        Return PermissaoNFe.PodeExecutar
                    Else

                        Return PermissaoNFe.NaoPodeExecutar

                    End If
                Else

                    Return PermissaoNFe.PodeExecutarComAprovacao
                End If

            End If

        Catch ex As Exception
            Throw
        End Try

        ' Reached when no receipt number is stored and no invoice needed approval.
        Return PermissaoNFe.PodeExecutar
    End Function

    ''' <summary>
    ''' The checks run in this order and the first match decides: not found gives PodeExecutar, not
    ''' in a lot gives NaoPodeExecutar, protocol present gives NaoPodeExecutar, receipt present with
    ''' Situacao_nfe other than 3 needs approval, anything else gives PodeExecutar.
    ''' </summary>
    Public Function PodeRemoverNFeDoLote(ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal TipoNF As TipoNotaFiscais, Optional ByVal DispararMensagem As Boolean = True) As PermissaoNFe

        Dim GerNotaFiscal As New GerNotaFiscal

        Try


            Dim recNF As UAUADODB.Recordset = GerNotaFiscal.ConsultarNotaFiscalDadosNFe(Empresa, NumNf, TipoNF)


            ' A missing invoice counts as already removed, so it does not block removal.
            If recNF Is Nothing OrElse recNF.EOF Then

                If DispararMensagem Then

                    NFeEventos.onExecutarAlerta("Não foi localizada a NF-e da empresa " & Empresa & " e número de controle " & NumNf & ". Esta NF-e já pode ter cido removida do lote.")

                End If

                Return PermissaoNFe.PodeExecutar

            ElseIf ParaInteiro(recNF.Fields("NumNfle_nf").Value) = 0 Then

                If DispararMensagem Then

                    NFeEventos.onExecutarAlerta("A nota fiscal não pertence a nenhum lote, ou já foi removida do lote.")

                End If

                Return PermissaoNFe.NaoPodeExecutar

            ElseIf Not String.IsNullOrEmpty(ParaString(recNF.Fields("Protocolo_nfe").Value)) Then


                If DispararMensagem Then

                    NFeEventos.onExecutarAlerta("Esta NF-e não pode ser removida do lote. ela já foi processada pela SEFAZ do seu estado.")

                End If

                Return PermissaoNFe.NaoPodeExecutar

            ElseIf Not String.IsNullOrEmpty(ParaString(recNF.Fields("NumRecibo_nfle").Value)) AndAlso ParaInteiro(recNF.Fields("Situacao_nfe").Value) <> 3 Then

                ' With DispararMensagem the user's answer decides the result directly; without it
                ' PodeExecutarComAprovacao is returned, which PodeExcluirLoteNFe relies on when it
                ' calls this silently.
                If DispararMensagem Then

                    If NFeEventos.onExecutarPergunta("ATENÇÃO!" & vbCrLf & vbCrLf & _
                                            "Esta NF-e está com pendência de informação com a SEFAZ, a remoção desta NF-e do lote pode ocasionar inconsitência de informação do sistema com a SEFAZ. Você só deve remover esta NF-e deste lote se tiver certeza que existe um problema no processamento da SEFAZ com esta NF-e." & vbCrLf & _
                                            "Para remover esta NF-e deste lote será necessário ter permissão de aprovação." & vbCrLf & vbCrLf & _
                                            "Deseja remover esta NF-e deste lote?", PermissaoNFe.PodeExecutarComAprovacao) Then

                        Return PermissaoNFe.PodeExecutar
                    Else
                        Return PermissaoNFe.NaoPodeExecutar
                    End If

                Else

                    Return PermissaoNFe.PodeExecutarComAprovacao

                End If

            End If

        Catch ex As Exception
            Throw
        End Try

        ' Covers an invoice that is in a lot and has no protocol, and either has no receipt or has
        ' Situacao_nfe equal to 3.
        Return PermissaoNFe.PodeExecutar
    End Function

    ''' <summary>
    ''' Returns an empty builder when the invoice may enter a lot, otherwise one line per failed
    ''' check. A missing company or invoice returns a single message at once, while all other checks
    ''' run in full so every problem is reported together.
    ''' </summary>
    Private Function PodeAdicionarNotaFiscalNoLoteNFe(ByVal EmpresaEscr As Integer, ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal TipoNF As TipoNotaFiscais) As StringBuilder

        Dim NFUtilitarios As New NFUtilitarios

        Dim RetornoMensagem As New StringBuilder

        Dim GerNotaFiscal As New GerNotaFiscal

        Dim GerEmpresas As New GerEmpresas

        Try

            Dim recNF As UAUADODB.Recordset = GerNotaFiscal.ConsultarNotaFiscalDadosNFe(Empresa, NumNf, TipoNF)

            ' The company's IBGE city code is compared below with the emitter code stored on the
            ' invoice.
            Dim recEmpresa As UAUADODB.Recordset = GerEmpresas.ConsultarEmpresa(EmpresaEscr)

            ' Checked before the invoice, although the invoice was queried first.
            If recEmpresa Is Nothing OrElse recEmpresa.EOF Then
                RetornoMensagem.Append("Não foi encontrado a empresa de escrituração que essa nota fiscal pertence, não será possível inserir essa nota fiscal em um lote de NF-e." & vbCrLf)
                Return RetornoMensagem
            End If

            If recNF Is Nothing OrElse recNF.EOF Then
                RetornoMensagem.Append("Não foi localizada a nota fiscal da empresa " & Empresa & ", com número de controle " & NumNf & ". Não será possível inserir essa nota fiscal no lote." & vbCrLf)
                Return RetornoMensagem
            End If

            If Not recNF.Fields("NfEletronica_nf").Value Then RetornoMensagem.Append("   Não é uma nota fiscal eletrônica." & vbCrLf)

            ' For outgoing invoices Status_nf 1, and for incoming ones 2, is reported as
            ' cancelled; incoming 0 is reported below as not confirmed.
            If (TipoNF = TipoNotaFiscais.Saida AndAlso recNF.Fields("Status_nf").Value = 1) OrElse (TipoNF = TipoNotaFiscais.Entrada AndAlso recNF.Fields("Status_nf").Value = 2) Then
                RetornoMensagem.Append("   A nota fiscal foi cancelada." & vbCrLf)
            End If

            If TipoNF = TipoNotaFiscais.Entrada AndAlso recNF.Fields("Status_nf").Value = 0 Then
                RetornoMensagem.Append("   A nota fiscal não está confirmada." & vbCrLf)
            End If

            If Not NFUtilitarios.EstadoEstaHomologado(ParaInteiro(recNF.Fields("Emitente_CodIBGE_NfEnd").Value)) Then
                RetornoMensagem.Append("   O estado da empresa de escrituração da nota fiscal não está homologado com a NF-e." & vbCrLf)
            End If

            ' A non-zero lot number means the invoice already belongs to a lot.
            If ParaInteiro(recNF.Fields("NumNfle_nf").Value) <> 0 Then
                RetornoMensagem.Append("   A nota fiscal já está em outro lote." & vbCrLf)
            End If

            ' A mismatch means the company's current city code differs from the one recorded on
            ' the invoice.
            If ParaInteiro(recNF.Fields("Emitente_CodIBGE_NfEnd").Value) <> ParaInteiro(recEmpresa.Fields("CodIBGE_cid").Value) Then
                RetornoMensagem.Append("   O endereço da empresa de escrituração da nota fiscal foi alterado." & vbCrLf)
            End If

            ' Compared with the text "0", not with a number.
            If recNF.Fields("NumNfAux_nf").Value = "0" Then
                RetornoMensagem.Append("   A nota fiscal não possui número." & vbCrLf)
            End If

            ' Only invoices still in the NaoEnviado situation can be added.
            If recNF.Fields("Situacao_nfe").Value <> SituacaoNFe.NaoEnviado Then
                RetornoMensagem.Append("   Somente pode ser adicionado no lote nota fiscal com a situação " & GerNotaFiscal.RetornaDescricaoSituacaoNFe(SituacaoNFe.NaoEnviado) & "." & vbCrLf)
            End If

            If String.IsNullOrEmpty(recNF.Fields("ChaveNFe_nfe").Value) Then
                RetornoMensagem.Append("   A nota fiscal não possui chave de acesso. Deve verificar as informações da nota fiscal para que seja criado a chave de acesso." & vbCrLf)
            End If

        Catch ex As Exception
            Throw
        End Try

        Return RetornoMensagem
    End Function

#End Region

#Region " Classes "

    ''' <summary>
    ''' Holds the invoices chosen for CriarEEnviarLote, in insertion order and without duplicates.
    ''' </summary>
    <ComClass()> _
    Public Class NotasFiscaisLoteNFeInfo

        ''' <summary>
        ''' Value type; two keys are equal when company, number and type all match, which is what
        ''' the duplicate check relies on.
        ''' </summary>
        Public Structure ChaveNotaFiscal

            Public Property EmpresaNf() As Integer

            Public Property NumNf() As Integer

            Public Property TipoNFe() As TipoNotaFiscais

        End Structure

#Region "Variavel Privadas"

        Private ListaNFe As New List(Of ChaveNotaFiscal)

#End Region

#Region "Metodos Publicos"

        Public Sub AdicionarNotaFiscal(ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal Tipo As TipoNotaFiscais)
            Try

                Dim Chave As New ChaveNotaFiscal

                Chave.EmpresaNf = Empresa
                Chave.NumNf = NumNf
                Chave.TipoNFe = Tipo

                ' Example: adding company 1, number 10, Saida twice keeps one entry; the same
                ' number with Entrada becomes a separate entry.
                If Not ListaNFe.Contains(Chave) Then
                    ListaNFe.Add(Chave)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Item throws ArgumentOutOfRangeException for a position outside 0 to QuantidadeNFe - 1;
        ''' since duplicates are never added, Remove deletes the entry at that position.
        ''' </summary>
        Public Sub RemoverNotaFiscal(ByVal Posicao As Integer)
            Try

                If ListaNFe.Contains(ListaNFe.Item(Posicao)) Then
                    ListaNFe.Remove(ListaNFe.Item(Posicao))
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "Propriedades"

        Public ReadOnly Property QuantidadeNFe() As Integer
            Get
                Return ListaNFe.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns a copy of the stored key, so changing the result does not change the list.
        ''' </summary>
        Public Function ChaveNFe(ByVal Posicao As Integer) As ChaveNotaFiscal
            Try

                Return ListaNFe.Item(Posicao)

            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

    End Class

#End Region

End Class
End Namespace
