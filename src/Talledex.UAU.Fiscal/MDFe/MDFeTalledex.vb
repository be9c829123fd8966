' Drives MDFe operations for a COM client. Each public operation loads a manifest record by
' company and number, sets its environment type from the homologation flag, and hands the record
' to an IMDFeService. That service is given the certificate, PIN, user, company and version stored
' by InicializaMDFe. It then runs in a fixed order: prepare, schema validation, send and receive.
' The first step that returns False ends the operation with False. Transmission also inserts a new
' batch record and links it to the manifest first. Progress text goes out through the notification
' object, and the last service used stays in ServicoMDFe.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.MDFe
Imports Talledex.UAU.Fiscal.MDFe.Servicos

Namespace MDFe

    <ComClass()>
    Public Class MDFeTalledex

        ''' <summary>
        ''' Filled only by CancelarMDFe's exception handler, with the text of the service's
        ''' execution report.
        ''' </summary>
        Private _MensagemGeral As String = String.Empty
        ''' <summary>
        ''' Taken once from Utils.MDFeUtil.NotificacaoMDFe when the object is created; every
        ''' progress message below is raised through it, so clients attach their handlers via the
        ''' NotificacaoMDFe property.
        ''' </summary>
        Private _NotificacaoMDFe As MDFe.Notificacao.MDFeNotificacao = Utils.MDFeUtil.NotificacaoMDFe
        Private _ServicoMDFe As IMDFeService
        Private _Empresa As Integer
        Private _UsuarioLogado As String
        Private _CertificadoSelecionado As String
        Private _NumeroPin As String
        Private _EmHomologacao As Boolean
        Private _SeInicializado As Boolean
        Private _VersaoUAU As String

        Public ReadOnly Property NotificacaoMDFe As MDFe.Notificacao.MDFeNotificacao
            Get
                Return _NotificacaoMDFe
            End Get
        End Property


        ''' <summary>
        ''' Holds the service of the most recent operation; each operation overwrites it before use,
        ''' so after a call it exposes that call's service and its execution report.
        ''' </summary>
        Public Property ServicoMDFe As IMDFeService
            Get
                Return _ServicoMDFe
            End Get
            Set(value As IMDFeService)
                _ServicoMDFe = value
            End Set
        End Property

        Public ReadOnly Property Empresa As Integer
            Get
                Return _Empresa
            End Get
        End Property

        Public ReadOnly Property UsuarioLogado As String
            Get
                Return _UsuarioLogado
            End Get
        End Property

        Public ReadOnly Property CertificadoSelecionado As String
            Get
                Return _CertificadoSelecionado
            End Get
        End Property

        Public ReadOnly Property NumeroPin As String
            Get
                Return _NumeroPin
            End Get
        End Property

        Public ReadOnly Property EmHomologacao As Boolean
            Get
                Return _EmHomologacao
            End Get
        End Property

        Public ReadOnly Property SeInicializado As Boolean
            Get
                Return _SeInicializado
            End Get
        End Property

        Public ReadOnly Property VersaoUAU As String
            Get
                Return _VersaoUAU
            End Get
        End Property

        ''' <summary>
        ''' Stores the settings that every operation copies into its service, so call it before any
        ''' operation; until then the fields stay Nothing, zero or False. Calling it again
        ''' overwrites them. The empresa stored here becomes EmpresaEscrituracao, while each
        ''' operation's own empresa argument only selects the record to load.
        ''' </summary>
        Public Sub InicializaMDFe(empresa As Integer,
                                      usuario As String,
                                      certificado As String,
                                      pinCertificado As String,
                                      seHomologacao As Boolean,
                                      versaoUau As String)

            _Empresa = empresa
            _UsuarioLogado = usuario
            _CertificadoSelecionado = certificado
            _NumeroPin = pinCertificado
            _EmHomologacao = seHomologacao
            _SeInicializado = True
            _VersaoUAU = versaoUau

        End Sub

        ''' <summary>
        ''' Sends a manifest: loads it, creates and links a new batch with CriarLote, then runs the
        ''' send chain in EnviarLote. Returns False when batch creation fails or any service step
        ''' reports failure; any other exception reaches the caller.
        ''' </summary>
        Public Function TransmitirEvento(empresa As Integer, idManifesto As Integer) As Boolean
            Try

                Dim manifestoEletronico As New ManifestoEletronico
                manifestoEletronico.LoadByPrimaryKey(empresa, idManifesto)

                NotificacaoMDFe.onExecutarAcao("Consultando dados da MDFe... ")

                Dim manifestoEletronicoInfo = manifestoEletronico.GetInfoData()
                ' Homologation mode sets 2, otherwise 1; every operation repeats this mapping.
                manifestoEletronicoInfo.TipoAmbiente_me = If(_EmHomologacao, 2, 1)

                Dim lote As LoteManifestoEletronicoInfo

                NotificacaoMDFe.onExecutarAcao("Criando lote do manifesto... ")
                lote = CriarLote(manifestoEletronicoInfo)

                ' CriarLote returns Nothing on any exception; if the failure came after the
                ' insert, a batch row remains and this manifest is not sent.
                If IsNothing(lote) Then Return False

                NotificacaoMDFe.onExecutarAcao("Dados da MDFe carregados com sucesso... ")

                If Not EnviarLote(lote, manifestoEletronicoInfo) Then Return False

                Return True

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a fresh send service from the stored settings and runs its four steps in order,
        ''' each working on what the previous one produced; a False at any step stops the chain and
        ''' is returned unchanged.
        ''' </summary>
        Private Function EnviarLote(lote As LoteManifestoEletronicoInfo, manifesto As ManifestoEletronicoInfo) As Boolean
            Try
                ServicoMDFe = New Servicos.envio.ServicoMDFeEnvio(_EmHomologacao)
                ServicoMDFe.NomeCertificadoDigital = _CertificadoSelecionado
                ServicoMDFe.NumeroPINCertificadoDigital = _NumeroPin
                ServicoMDFe.UsuarioUAU = _UsuarioLogado
                ServicoMDFe.EmpresaEscrituracao = _Empresa
                ServicoMDFe.VersaoUAU = _VersaoUAU

                NotificacaoMDFe.onExecutarAcao("Iniciando o processamento e a geração do xml para envio da MDFe... ")
                If Not ServicoMDFe.ServicoMDFePreparar(manifesto) Then Return False
                If Not ServicoMDFe.ValidarXMLComSchema Then Return False

                NotificacaoMDFe.onExecutarAcao("Iniciando a transmissão do lote... ")
                If Not ServicoMDFe.ServicoMDFeEnviar() Then Return False

                NotificacaoMDFe.onExecutarAcao("Processando o retorno da MDFe")
                If Not ServicoMDFe.ServicoMDFeReceber() Then Return False

                Return True

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Cancels a manifest with the cancellation service, through the same prepare, validate,
        ''' send and receive chain.
        ''' </summary>
        Public Function CancelarMDFe(empresa As Integer, numMDFe As Integer) As Boolean
            Try
                Dim manifestoEletronico As New ManifestoEletronico
                manifestoEletronico.LoadByPrimaryKey(empresa, numMDFe)

                NotificacaoMDFe.onExecutarAcao("Consultando dados da MDFe... ")

                Dim manifestoEletronicoInfo = manifestoEletronico.GetInfoData()
                manifestoEletronicoInfo.TipoAmbiente_me = If(_EmHomologacao, 2, 1)

                ServicoMDFe = New Servicos.Cancelamento.ServicoMDFeCancelamento(_EmHomologacao)

                ServicoMDFe.NomeCertificadoDigital = _CertificadoSelecionado
                ServicoMDFe.NumeroPINCertificadoDigital = _NumeroPin
                ServicoMDFe.UsuarioUAU = _UsuarioLogado
                ServicoMDFe.EmpresaEscrituracao = _Empresa
                ServicoMDFe.VersaoUAU = _VersaoUAU

                NotificacaoMDFe.onExecutarAcao("Iniciando o processamento e a geração do xml para envio da MDFe... ")
                If Not ServicoMDFe.ServicoMDFePreparar(manifestoEletronicoInfo) Then Return False
                If Not ServicoMDFe.ValidarXMLComSchema Then Return False

                NotificacaoMDFe.onExecutarAcao("Iniciando a transmissão do lote... ")
                If Not ServicoMDFe.ServicoMDFeEnviar() Then Return False

                NotificacaoMDFe.onExecutarAcao("Processando o retorno da MDFe")
                If Not ServicoMDFe.ServicoMDFeReceber() Then Return False

                Return True

            Catch ex As Exception
                ' Captures the report text before rethrowing; if the exception came before the new
                ' service was assigned, ServicoMDFe may still hold the previous operation's
                ' service, and its messages are saved instead.
                If ServicoMDFe IsNot Nothing Then _MensagemGeral = ServicoMDFe.RelatorioExecucao.GetMensagens
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Inserts a batch stamped with the current time, copies its NumLote_loevtr into the
        ''' manifest and saves the manifest with Alter, so the manifest row points at the batch
        ''' before sending.
        ''' </summary>
        Private Function CriarLote(manifesto As ManifestoEletronicoInfo) As LoteManifestoEletronicoInfo
            Try
                Dim lote = New LoteManifestoEletronicoInfo
                lote.DataGeracao_loevtr = DateTime.Now

                Using LoteManifestoEletronico As New LoteManifestoEletronico
                    LoteManifestoEletronico.Insert(lote)
                End Using

                manifesto.NumLote_me = lote.NumLote_loevtr

                Using manifestoEletronico As New ManifestoEletronico
                    manifestoEletronico.Alter(manifesto)
                End Using

                NotificacaoMDFe.onExecutarAcao($"Lote {lote.NumLote_loevtr} criado com sucesso para o manifesto {manifesto.Num_me}")

                Return lote

            Catch ex As Exception
                ' Any failure while inserting or altering is swallowed here and reaches
                ' TransmitirEvento as Nothing.
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Closes a manifest with the closing service, using the same chain as CancelarMDFe but
        ''' without saving report text on failure.
        ''' </summary>
        Public Function EncerrarMDFe(empresa As Integer, numMDFe As Integer) As Boolean
            Try
                Dim manifestoEletronico As New ManifestoEletronico
                manifestoEletronico.LoadByPrimaryKey(empresa, numMDFe)

                NotificacaoMDFe.onExecutarAcao("Consultando dados da MDFe... ")

                Dim manifestoEletronicoInfo = manifestoEletronico.GetInfoData()
                manifestoEletronicoInfo.TipoAmbiente_me = If(_EmHomologacao, 2, 1)

                ServicoMDFe = New Servicos.Encerramento.ServicoMDFeEncerramento(_EmHomologacao)

                ServicoMDFe.NomeCertificadoDigital = _CertificadoSelecionado
                ServicoMDFe.NumeroPINCertificadoDigital = _NumeroPin
                ServicoMDFe.UsuarioUAU = _UsuarioLogado
                ServicoMDFe.EmpresaEscrituracao = _Empresa
                ServicoMDFe.VersaoUAU = _VersaoUAU

                NotificacaoMDFe.onExecutarAcao("Iniciando o processamento e a geração do xml para envio da MDFe... ")
                If Not ServicoMDFe.ServicoMDFePreparar(manifestoEletronicoInfo) Then Return False
                If Not ServicoMDFe.ValidarXMLComSchema Then Return False

                NotificacaoMDFe.onExecutarAcao("Iniciando a transmissão do lote... ")
                If Not ServicoMDFe.ServicoMDFeEnviar() Then Return False

                NotificacaoMDFe.onExecutarAcao("Processando o retorno da MDFe")
                If Not ServicoMDFe.ServicoMDFeReceber() Then Return False

                Return True

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' numMDFe is converted implicitly to Integer for ChamarServicoMDFe, so "15" loads manifest
        ''' 15, and a non-numeric string throws before anything is loaded.
        ''' </summary>
        Public Function ConsultarRetornoRecepcao(empresa As Integer, numMDFe As String) As Boolean

            ' The service is created with the current homologation flag before the record is
            ' loaded.
            Return ChamarServicoMDFe(empresa, numMDFe,
                                         New Servicos.Consulta.ServicoMDFeConsultaRetornoRecepcao(_EmHomologacao))

        End Function

        Public Function ConsultarProtocolo(empresa As Integer, numMDFe As Integer) As Boolean
            Return ChamarServicoMDFe(empresa, numMDFe,
                                         New Servicos.Consulta.ServicoMDFeConsultaProtocolo(_EmHomologacao))
        End Function


        ''' <summary>
        ''' Runs the shared chain with a service the caller supplies, which lets both query
        ''' operations reuse it; the passed service replaces ServicoMDFe and receives the stored
        ''' settings.
        ''' </summary>
        Public Function ChamarServicoMDFe(empresa As Integer, numMDFe As Integer, servicoChamar As IMDFeService) As Boolean
            Try
                Dim manifestoEletronico As New ManifestoEletronico
                manifestoEletronico.LoadByPrimaryKey(empresa, numMDFe)

                NotificacaoMDFe.onExecutarAcao("Consultando dados da MDFe... ")

                Dim manifestoEletronicoInfo = manifestoEletronico.GetInfoData()
                manifestoEletronicoInfo.TipoAmbiente_me = If(_EmHomologacao, 2, 1)

                ServicoMDFe = servicoChamar

                ServicoMDFe.NomeCertificadoDigital = _CertificadoSelecionado
                ServicoMDFe.NumeroPINCertificadoDigital = _NumeroPin
                ServicoMDFe.UsuarioUAU = _UsuarioLogado
                ServicoMDFe.EmpresaEscrituracao = _Empresa
                ServicoMDFe.VersaoUAU = _VersaoUAU

                NotificacaoMDFe.onExecutarAcao("Iniciando o processamento e a geração do xml para envio da MDFe... ")
                If Not ServicoMDFe.ServicoMDFePreparar(manifestoEletronicoInfo) Then Return False
                If Not ServicoMDFe.ValidarXMLComSchema Then Return False

                NotificacaoMDFe.onExecutarAcao("Iniciando a transmissão do lote... ")
                If Not ServicoMDFe.ServicoMDFeEnviar() Then Return False

                NotificacaoMDFe.onExecutarAcao("Processando o retorno da MDFe")
                If Not ServicoMDFe.ServicoMDFeReceber() Then Return False

                Return True

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
