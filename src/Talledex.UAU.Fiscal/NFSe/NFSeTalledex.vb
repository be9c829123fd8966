' Drives the NFS-e web service operations of one municipality through a per-municipality service
' object, chosen by the stored IBGE code, the national-environment flag and the homologation flag.
' Each public operation runs the same sequence: MunicipioEstaHomologado makes sure an instance
' exists for the stored code, this object's company, certificate, user and login settings are
' copied onto it, and then the request XML is built, sent and its reply parsed. Any step that
' returns False stops the operation with False, and exceptions become a pending-message event
' through TratamentoErrosPadrao. The shared state is CodigoIBGEValue and MunicipioValue, and many
' query methods overwrite the stored code and may rebuild the instance as a side effect. Other
' members create RPS batches inside one transaction, save the exchanged XML files, open the NFS-e
' link and supply option lists.
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe
''' <summary>
''' CLasse principal usada para enviar os dados do XML para os webservices das prefeituras
''' </summary>
<ComClass()> Public Class NFSeTalledex

    ''' <summary>
    ''' Leaves the code and the municipality instance unset, so Municipio stays Nothing until
    ''' CodigoIBGE is set or a method is called with a code.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The flag is stored before the code because setting CodigoIBGE builds the instance from
    ''' mbAmbienteNacionalNFSe. In the other order the instance would be built in the non-national
    ''' mode, and a later call with the same code would keep it, since the code would already match.
    ''' </summary>
    Public Sub New(ByVal CodigoIBGEMunicipio As Integer, ByVal UsaAmbienteNacional As Boolean)
        mbAmbienteNacionalNFSe = UsaAmbienteNacional
        CodigoIBGE = CodigoIBGEMunicipio
    End Sub

#Region "Declaração das Propriedades e Metodos"

    ''' <summary>
    ''' Nothing when the code has no implementation or, in the national mode, when the city is not
    ''' accepted. Only CriaInstanciaMunicipio assigns it.
    ''' </summary>
    Private MunicipioValue As Interfaces.IServicoNFSe
    ''' <summary>
    ''' Read directly by other instances, as CriarLoteRps does with the provider instance it builds
    ''' for each RPS.
    ''' </summary>
    Public ReadOnly Property Municipio() As Interfaces.IServicoNFSe
        Get
            Return MunicipioValue
        End Get
    End Property
    ''' <summary>
    ''' Sends lot Num_nflt in three steps on the municipality instance: build the request
    ''' (EnviarLoteRpsEnvio), call the web service, then interpret the reply (EnviarLoteRpsRetorno).
    ''' Returns True only when every step succeeds.
    ''' </summary>
    Public Function EnviarLoteRPS(ByVal Num_nflt As Integer, ByVal EnviarEmail As Boolean) As Boolean
        Try
            'verifica se o municipio está cadastrado no sistema
            If Not Me.MunicipioEstaHomologado Then Return False
            'executa a primeira tarefa
            Municipio.EventosNFSe.onExecutarAcao("Iniciando o serviços de envio de lote de RPS para a prefeitura " & Municipio.NomeMunicipio)
            'seta os dados da empresa que está enviando o XML
            Municipio.EmpresaEscr_nf = Me.EmpresaEscr_nf
            'seta os dados do certificado digital, caso exista
            Municipio.NomeCertificadoX509 = Me.NomeCertificadoDigital
            ' These settings are copied on every call, so changes made to this object between
            ' operations take effect on the next operation.
            Municipio.NumeroPINCertificadoX509 = Me.NumeroPIN
            'seta o usuário logado
            Municipio.Usuario = Me.UsuarioLogado
            ' Only the operations that receive EnviarEmail set this flag. ConsultarSituacaoLote
            ' and CancelarNFSe leave on the instance whatever value the previous operation set.
            Municipio.EnviaEmailTomador = EnviarEmail

            ' Copied even when never assigned, in which case the instance receives Nothing for
            ' login and password.
            Municipio.LoginServico = LoginService
            Municipio.SenhaServico = SenhaServico

            'pega os dados do XML para envio do lote
            If Not Municipio.EnviarLoteRpsEnvio(Num_nflt) Then Return False
            'envia o XML para o serviço web
            If Not Municipio.ServicoWebService.EnviarLoteRps() Then
                ' The pending text comes from the instance's MensagensServicos after the failed
                ' call, so the web service layer must fill it before it returns False.
                Municipio.EventosNFSe.onPendenciasExecucao(Municipio.MensagensServicos.MensagemPendencia)
                Return False
            End If
            'interpreta o resultado do serviço
            If Not Municipio.EnviarLoteRpsRetorno() Then Return False
        Catch ex As Exception
            ' Unlike the query methods, which rethrow, an exception here becomes a False result
            ' plus a pending-message event.
            Return TratamentoErrosPadrao(ex)
        End Try
        ' Reached only when none of the three steps returned False.
        Return True
    End Function
    ''' <summary>
    ''' Same sequence as EnviarLoteRPS for the lot status query. It takes no e-mail flag and does
    ''' not touch EnviaEmailTomador.
    ''' </summary>
    Public Function ConsultarSituacaoLote(ByVal Num_nflt As Integer) As Boolean
        Try
            'verifica se o municipio está cadastrado no sistema
            If Not Me.MunicipioEstaHomologado Then Return False
            'executa a primeira tarefa
            Municipio.EventosNFSe.onExecutarAcao("Iniciando o serviços de consulta da situação do lote para a prefeitura " & Municipio.NomeMunicipio)
            'seta os dados da empresa que está enviando o XML
            Municipio.EmpresaEscr_nf = Me.EmpresaEscr_nf
            'seta os dados do certificado digital, caso exista
            Municipio.NomeCertificadoX509 = Me.NomeCertificadoDigital
            Municipio.NumeroPINCertificadoX509 = Me.NumeroPIN
            'seta o usuário logado
            Municipio.Usuario = Me.UsuarioLogado

            Municipio.LoginServico = LoginService
            Municipio.SenhaServico = SenhaServico

            'pega os dados do XML para envio do lote
            If Not Municipio.SituacaoLoteRpsEnvio(Num_nflt) Then Return False
            'envia o XML para o serviço web
            If Not Municipio.ServicoWebService.SituacaoLoteRps() Then
                ' The EventosNFSe property of this class returns Municipio.EventosNFSe, so this
                ' reaches the same event object as the other operations.
                EventosNFSe.onPendenciasExecucao(Municipio.MensagensServicos.MensagemPendencia)
                Return False
            End If
            'interpreta o resultado do serviço
            If Not Municipio.SituacaoLoteRpsRetorno() Then Return False
        Catch ex As Exception
            Return TratamentoErrosPadrao(ex)
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Queries the RPS of lot Num_nflt through ConsultarLoteRpsEnvio, the web service call and
    ''' ConsultarLoteRpsRetorno, in that order.
    ''' </summary>
    Public Function ConsultarLoteRPS(ByVal Num_nflt As Integer, ByVal EnviarEmail As Boolean) As Boolean
        Try
            'verifica se o municipio está cadastrado no sistema
            If Not Me.MunicipioEstaHomologado Then Return False
            'executa a primeira tarefa
            Municipio.EventosNFSe.onExecutarAcao("Iniciando o serviços de consulta das RPS do lote para a prefeitura " & Municipio.NomeMunicipio)
            'seta os dados da empresa que está enviando o XML
            Municipio.EmpresaEscr_nf = Me.EmpresaEscr_nf
            'seta os dados do certificado digital, caso exista
            Municipio.NomeCertificadoX509 = Me.NomeCertificadoDigital
            Municipio.NumeroPINCertificadoX509 = Me.NumeroPIN
            'seta o usuário logado
            Municipio.Usuario = Me.UsuarioLogado
            Municipio.EnviaEmailTomador = EnviarEmail

            Municipio.LoginServico = LoginService
            Municipio.SenhaServico = SenhaServico

            'pega os dados do XML para envio do lote
            If Not Municipio.ConsultarLoteRpsEnvio(Num_nflt) Then Return False
            'envia o XML para o serviço web
            If Not Municipio.ServicoWebService.ConsultarLoteRps() Then
                Municipio.EventosNFSe.onPendenciasExecucao(Municipio.MensagensServicos.MensagemPendencia)
                Return False
            End If
            'interpreta o resultado do serviço
            If Municipio.ConsultarLoteRpsRetorno() = False Then Return False
        Catch ex As Exception
            Return TratamentoErrosPadrao(ex)
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Queries one RPS, identified by company Empresa_nf and control number Num_nf, using the same
    ''' build, send and parse order.
    ''' </summary>
    Public Function ConsultarRps(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal EnviarEmail As Boolean) As Boolean
        Try
            'verifica se o municipio está cadastrado no sistema
            If Not Me.MunicipioEstaHomologado Then Return False
            'executa a primeira tarefa
            Municipio.EventosNFSe.onExecutarAcao("Iniciando o serviços de consulta da RPS para a prefeitura " & Municipio.NomeMunicipio)
            'seta os dados da empresa que está enviando o XML
            Municipio.EmpresaEscr_nf = Me.EmpresaEscr_nf
            'seta os dados do certificado digital, caso exista
            Municipio.NomeCertificadoX509 = Me.NomeCertificadoDigital
            Municipio.NumeroPINCertificadoX509 = Me.NumeroPIN
            'seta o usuário logado
            Municipio.Usuario = Me.UsuarioLogado
            Municipio.EnviaEmailTomador = EnviarEmail

            Municipio.LoginServico = LoginService
            Municipio.SenhaServico = SenhaServico

            'pega os dados do XML para envio do lote
            If Municipio.ConsultarRpsEnvio(Empresa_nf, Num_nf) = False Then Return False
            'envia o XML para o serviço web
            If Not Municipio.ServicoWebService.ConsultarRps() Then
                Municipio.EventosNFSe.onPendenciasExecucao(Municipio.MensagensServicos.MensagemPendencia)
                Return False
            End If
            'interpreta o resultado do serviço
            If Municipio.ConsultarRpsRetorno() = False Then Return False
        Catch ex As Exception
            Return TratamentoErrosPadrao(ex)
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Queries the notes of the period from DataInicio to DataFinal. Both dates go unchanged to
    ''' ConsultarPeriodoEnvio, which decides how they are used.
    ''' </summary>
    Public Function ConsultarPeriodo(ByVal DataInicio As Date, ByVal DataFinal As Date, ByVal EnviarEmail As Boolean) As Boolean
        Try
            'verifica se o municipio está cadastrado no sistema
            If Not Me.MunicipioEstaHomologado Then Return False
            'executa a primeira tarefa
            Municipio.EventosNFSe.onExecutarAcao("Iniciando o serviços de consulta da RPS por período para a prefeitura " & Municipio.NomeMunicipio)
            'seta os dados da empresa que está enviando o XML
            Municipio.EmpresaEscr_nf = Me.EmpresaEscr_nf
            'seta os dados do certificado digital, caso exista
            Municipio.NomeCertificadoX509 = Me.NomeCertificadoDigital
            Municipio.NumeroPINCertificadoX509 = Me.NumeroPIN
            'seta o usuário logado
            Municipio.Usuario = Me.UsuarioLogado
            Municipio.EnviaEmailTomador = EnviarEmail

            Municipio.LoginServico = LoginService
            Municipio.SenhaServico = SenhaServico

            'pega os dados do XML para envio do lote
            If Municipio.ConsultarPeriodoEnvio(DataInicio, DataFinal) = False Then Return False
            'envia o XML para o serviço web
            If Not Municipio.ServicoWebService.ConsultarPeriodo() Then
                Municipio.EventosNFSe.onPendenciasExecucao(Municipio.MensagensServicos.MensagemPendencia)
                Return False
            End If
            'interpreta o resultado do serviço
            If Municipio.ConsultarPeriodoRetorno() = False Then Return False
        Catch ex As Exception
            Return TratamentoErrosPadrao(ex)
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Cancels the note identified by company and control number. MotivoCancelamento goes only to
    ''' CancelarRpsEnvio for the request XML.
    ''' </summary>
    Public Function CancelarNFSe(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal MotivoCancelamento As String) As Boolean
        Try
            'verifica se o municipio está cadastrado no sistema
            If Not Me.MunicipioEstaHomologado Then Return False
            'executa a primeira tarefa
            Municipio.EventosNFSe.onExecutarAcao("Iniciando o serviços de cancelamento da RPS para a prefeitura " & Municipio.NomeMunicipio)
            'seta os dados da empresa que está enviando o XML
            Municipio.EmpresaEscr_nf = Me.EmpresaEscr_nf
            'seta os dados do certificado digital, caso exista
            Municipio.NomeCertificadoX509 = Me.NomeCertificadoDigital
            Municipio.NumeroPINCertificadoX509 = Me.NumeroPIN
            'seta o usuário logado
            Municipio.Usuario = Me.UsuarioLogado

            Municipio.LoginServico = LoginService
            Municipio.SenhaServico = SenhaServico

            'pega os dados do XML para envio do lote
            If Municipio.CancelarRpsEnvio(Empresa_nf, Num_nf, MotivoCancelamento) = False Then Return False
            'envia o XML para o serviço web
            If Not Municipio.ServicoWebService.CancelarRps() Then
                Municipio.EventosNFSe.onPendenciasExecucao(Municipio.MensagensServicos.MensagemPendencia)
                Return False
            End If
            'interpreta o resultado do serviço
            If Municipio.CancelarRpsRetorno() = False Then Return False
        Catch ex As Exception
            Return TratamentoErrosPadrao(ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The setter rebuilds the instance directly, without the list check in
    ''' MunicipioEstaHomologado, and only when the value actually changes. If it is set before the
    ''' code, the build uses the old code, and setting CodigoIBGE afterwards rebuilds with the new
    ''' flag. Either order ends with a matching instance.
    ''' </summary>
    Private msSistemaEmHomologacao As Boolean = False
    Public Property SistemaEmHomologacao() As Boolean
        Get
            Return msSistemaEmHomologacao
        End Get
        Set(ByVal Value As Boolean)
            If Not Value = msSistemaEmHomologacao Then
                msSistemaEmHomologacao = Value
                'cria a instancia do municipio
                Me.CriaInstanciaMunicipio()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Filled only by CriarLoteRps, one paragraph per skipped RPS, separated by a blank line. It is
    ''' cleared at the start of each CriarLoteRps call.
    ''' </summary>
    Private msMensagem As String
    Public ReadOnly Property Mensagem() As String
        Get
            Return msMensagem
        End Get
    End Property
    Private mbAmbienteNacionalNFSe As Boolean = False
    Public Property AmbienteNacionalNFSe() As Boolean
        Get
            Return mbAmbienteNacionalNFSe
        End Get
        Set(value As Boolean)
            ' Changing this flag does not rebuild Municipio. It takes effect on the next
            ' CriaInstanciaMunicipio, which runs when Municipio is Nothing, when the code changes
            ' or when SistemaEmHomologacao changes.
            mbAmbienteNacionalNFSe = value
        End Set
    End Property
    ''' <summary>
    ''' Copied onto the municipality instance at the start of every web service operation.
    ''' </summary>
    Private miEmpresaEscr_nf As Integer
    Public Property EmpresaEscr_nf() As Integer
        Get
            Return miEmpresaEscr_nf
        End Get
        Set(value As Integer)
            miEmpresaEscr_nf = value
        End Set
    End Property
    ''' <summary>
    ''' CarregarValoresRps must have returned True first, because moValoresRPS is Nothing before a
    ''' successful load and after a failed one.
    ''' </summary>
    Public ReadOnly Property ValoresRPS As Talledex.Valores
        Get
            Return moValoresRPS.Valores
        End Get
    End Property
    Public ReadOnly Property DescricaoRps As String
        Get
            Return moValoresRPS.DescricaoNota
        End Get
    End Property
    ''' <summary>
    ''' Needs a municipality instance, because it reads the events object from Municipio.
    ''' </summary>
    Public ReadOnly Property EventosNFSe() As Eventos.NFTalledexEventos
        Get
            Return Municipio.EventosNFSe
        End Get
    End Property
    ''' <summary>
    ''' Auto-properties that each operation copies onto the instance at the moment it runs.
    ''' </summary>
    Public Property UsuarioLogado As String
    Public Property NomeCertificadoDigital As String
    Public Property NumeroPIN As String

    ''' <summary>
    ''' Kept as the municipality enum, while the property exposes it as Integer through implicit
    ''' conversion.
    ''' </summary>
    Private CodigoIBGEValue As CodigoMunicipioIBGE
    Public Property CodigoIBGE() As Integer
        'tem que retornar como inteiro os dados de CodigoMunicipioBGE
        Get
            Return CodigoIBGEValue
        End Get
        Set(ByVal Value As Integer)
            ' Stores the code through MunicipioEstaHomologado, so setting it also builds the
            ' instance, and the Boolean result is dropped. Setting -1 leaves the stored code
            ' unchanged, because -1 means "no code" there.
            Me.MunicipioEstaHomologado(Value)
        End Set
    End Property

    Private msLocalCertificados As String = "MY"
    Public Property LocalCertificados() As String
        Get
            Return msLocalCertificados
        End Get
        Set(ByVal Value As String)
            msLocalCertificados = Value
        End Set
    End Property
    ''' <summary>
    ''' Has side effects. A code other than -1 overwrites CodigoIBGEValue, and a municipality
    ''' instance is built while Municipio is Nothing or belongs to another code.
    ''' </summary>
    Public Function MunicipioEstaHomologado(Optional ByVal CodigoIBGEMunicipio As Integer = -1) As Boolean
        Try
            ' In the non-national mode this utility's list decides whether the stored code may be
            ' used at all.
            Dim oUtil As New Utilitarios.NFUtilitarios
            If CodigoIBGEMunicipio <> -1 Then
                Me.CodigoIBGEValue = CodigoIBGEMunicipio
            End If
            ' In the national environment the utility list is not consulted. True is returned only
            ' when CriaInstanciaMunicipio leaves an instance for the stored code.
            If oUtil.MunicipioEstaHomologado((Me.CodigoIBGEValue)) OrElse mbAmbienteNacionalNFSe = True Then
                ' Rebuilds only when there is no instance or it belongs to another code. Repeated
                ' calls with the same code keep the instance and everything already copied onto
                ' it.
                If Municipio Is Nothing OrElse Municipio.MunicipioIBGE <> Me.CodigoIBGEValue Then
                    Me.CriaInstanciaMunicipio()
                End If
                ' A code accepted by the list but without a Case in CriaInstanciaMunicipio still
                ' returns False, because the instance stays Nothing.
                Return Not Municipio Is Nothing
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Writes the request and response XML kept on the instance by the last operation, one numbered
    ''' file per non-empty entry. ServicoExecucao selects the name prefix, and every name carries a
    ''' ddMMyyyyHHmmss timestamp followed by the municipality's file extension.
    ''' </summary>
    Public Sub SalvarArquivoXML(ByVal LocalArquivos As String, ByVal ServicoExecucao As Integer)
        Try
            ' Each guard exits silently, so a missing instance, no request XML or no folder simply
            ' writes nothing.
            If Municipio Is Nothing Then
                Exit Sub
            End If
            If Municipio.ArquivoXMLDadosEnvio Is Nothing OrElse Municipio.ArquivoXMLDadosEnvio.Count = 0 Then
                Exit Sub
            End If
            If String.IsNullOrEmpty(LocalArquivos) Then
                Exit Sub
            End If
            Dim sPrefixoArquivoEnvio As String = ""
            Dim sPrefixoArquivoRetorno As String = ""
            Select Case ServicoExecucao
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS,
                     Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    ' The prefix depends on the number of documents: with two request XMLs the
                    ' files are named GerarNfseEnvio_, with one EnviarLoteRpsEnvio_. The response
                    ' prefix is chosen separately from the response count.
                    sPrefixoArquivoEnvio = IIf(Municipio.ArquivoXMLDadosEnvio.Count > 1, "GerarNfseEnvio_", "EnviarLoteRpsEnvio_") & _
                                     Date.Now.ToString("ddMMyyyyHHmmss")
                    sPrefixoArquivoRetorno = IIf(Municipio.ArquivoXMLDadosRetorno.Count > 1, "GerarNfseResposta_", "EnviarLoteRpsResposta_") & _
                                                Date.Now.ToString("ddMMyyyyHHmmss")
                Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                    sPrefixoArquivoEnvio = "ConsultarSituacaoLoteRpsEnvio_" & Date.Now.ToString("ddMMyyyyHHmmss")
                    sPrefixoArquivoRetorno = "ConsultarSituacaoLoteRpsResposta_" & Date.Now.ToString("ddMMyyyyHHmmss")
                Case Fiscal.NFSe.ServicosNFSe.ConsultarRps
                    sPrefixoArquivoEnvio = "ConsultarNfseRpsEnvio_" & Date.Now.ToString("ddMMyyyyHHmmss")
                    sPrefixoArquivoRetorno = "ConsultarNfseRpsResposta_" & Date.Now.ToString("ddMMyyyyHHmmss")
                Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                    sPrefixoArquivoEnvio = "ConsultarNfseServicoPrestadoEnvio_" & Date.Now.ToString("ddMMyyyyHHmmss")
                    sPrefixoArquivoRetorno = "ConsultarNfseServicoPrestadoResposta_" & Date.Now.ToString("ddMMyyyyHHmmss")
                Case Fiscal.NFSe.ServicosNFSe.CancelarRps
                    sPrefixoArquivoEnvio = "CancelarNfseEnvio_" & Date.Now.ToString("ddMMyyyyHHmmss")
                    sPrefixoArquivoRetorno = "CancelarNfseResposta_" & Date.Now.ToString("ddMMyyyyHHmmss")
                Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                    sPrefixoArquivoEnvio = "ConsultarLoteRpsEnvio_" & Date.Now.ToString("ddMMyyyyHHmmss")
                    sPrefixoArquivoRetorno = "ConsultarLoteRpsResposta_" & Date.Now.ToString("ddMMyyyyHHmmss")
                ' Service codes not listed here exit before the folder is created, so nothing is
                ' written.
                Case Else
                    Exit Sub
            End Select

            ' The folder itself is created, with or without a trailing backslash, and the
            ' backslash is appended only after this step.
            If Not IO.Directory.Exists(LocalArquivos) Then
                IO.Directory.CreateDirectory(LocalArquivos)
            End If
            ' LocalArquivos is known to be non-empty here, so taking its last character is valid.
            If LocalArquivos.Substring(LocalArquivos.Length - 1) <> "\" Then
                LocalArquivos = LocalArquivos & "\"
            End If
            Dim caixaDialogo As New Global.Talledex.UAU.WUI.CaixaDeDialogo.CaixaDeDialogo
            ' Numbering follows the list position, and empty entries are skipped without
            ' renumbering. Entries "a", "" and "b" produce files 1 and 3.
            For i As Integer = 0 To Municipio.ArquivoXMLDadosEnvio.Count - 1
                If Not String.IsNullOrEmpty(Municipio.ArquivoXMLDadosEnvio(i)) Then
                    ' The encoding name "UTF8" is handed to CaixaDeDialogo.SalvarArquivo together
                    ' with the full path and the content.
                    caixaDialogo.SalvarArquivo(LocalArquivos & sPrefixoArquivoEnvio & (i + 1) & Municipio.ExtensaoArquivoSalvar, Municipio.ArquivoXMLDadosEnvio(i), "UTF8")
                End If
            Next
            For i As Integer = 0 To Municipio.ArquivoXMLDadosRetorno.Count - 1
                If Not String.IsNullOrEmpty(Municipio.ArquivoXMLDadosRetorno(i)) Then
                    caixaDialogo.SalvarArquivo(LocalArquivos & sPrefixoArquivoRetorno & (i + 1) & Municipio.ExtensaoArquivoSalvar, Municipio.ArquivoXMLDadosRetorno(i), "UTF8")
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Like the other query methods, this changes the stored municipality code when one is passed.
    ''' Municipio is tested again before it is used.
    ''' </summary>
    Public Function ExisteServicoEmail(Optional ByVal CodigoIBGEMunicipio As Integer = -1) As Boolean
        Try
            If CodigoIBGEMunicipio <> -1 Then
                Me.CodigoIBGEValue = CodigoIBGEMunicipio
            End If
            ' Passing the stored code keeps it unchanged, but the call still builds the instance
            ' when it is missing.
            If Not Me.MunicipioEstaHomologado(Me.CodigoIBGEValue) Then Return False
            If Municipio Is Nothing Then Return False
            Return Municipio.MunicipioPossuiServicoEmail()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as ExisteServicoEmail. False means the municipality has no instance as well as
    ''' having no test environment.
    ''' </summary>
    Public Function ExisteSistemaHomologacao(Optional ByVal CodigoIBGEMunicipio As Integer = -1) As Boolean
        Try
            If CodigoIBGEMunicipio <> -1 Then
                Me.CodigoIBGEValue = CodigoIBGEMunicipio
            End If
            If Not Me.MunicipioEstaHomologado(Me.CodigoIBGEValue) Then Return False
            If Municipio Is Nothing Then Return False
            Return Municipio.MunicipioPossuiSistemaHomologacao()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same pattern. The answer comes from the municipality instance and is False whenever no
    ''' instance can be built for the code.
    ''' </summary>
    Public Function MunicipioConsultaLoteComStatusNaoProcessado(Optional ByVal CodigoIBGEMunicipio As Integer = -1) As Boolean
        Try
            If CodigoIBGEMunicipio <> -1 Then
                Me.CodigoIBGEValue = CodigoIBGEMunicipio
            End If
            If Not Me.MunicipioEstaHomologado(Me.CodigoIBGEValue) Then Return False
            If Municipio Is Nothing Then Return False
            Return Municipio.MunicipioConsultaLoteComStatusNaoProcessado()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same pattern. When no instance exists the result is False, so callers cannot tell "not
    ''' required" from "municipality unavailable".
    ''' </summary>
    Public Function CertificadoObrigatorio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe, Optional ByVal CodigoIBGEMunicipio As Integer = -1) As Boolean
        Try
            If CodigoIBGEMunicipio <> -1 Then
                Me.CodigoIBGEValue = CodigoIBGEMunicipio
            End If
            If Not Me.MunicipioEstaHomologado(Me.CodigoIBGEValue) Then Return False
            If Municipio Is Nothing Then Return False
            Return Municipio.CertificadoObrigatorio(QualServico)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Holds the RPS part of the last note loaded by CarregarValoresRps. ValoresRPS and
    ''' DescricaoRps read it.
    ''' </summary>
    Private moValoresRPS As Talledex.NotaFiscal
    ''' <summary>
    ''' Builds the note structure from the recordset and keeps its RPS only when values are present.
    ''' Otherwise it returns False and leaves moValoresRPS Nothing.
    ''' </summary>
    Public Function CarregarValoresRps(ByVal RecordSet As UAUADODB.Recordset) As Boolean
        Try
            ' Cleared first so that a failed or throwing load never leaves the previous note's
            ' values visible.
            moValoresRPS = Nothing
            Dim oNotaFiscal As New Estrutura.NotaFiscal(RecordSet, True, False)
            If oNotaFiscal.Rps.ValoresSpecified = False Then Return False
            moValoresRPS = oNotaFiscal.Rps
        Catch ex As Exception
            Throw
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns the municipality's printing legislation text, or "" when no instance is available
    ''' for the code.
    ''' </summary>
    Public Function LegislacaoImpressaoRps(Optional ByVal CodigoIBGEMunicipio As Integer = -1) As String
        Try
            If CodigoIBGEMunicipio <> -1 Then
                Me.CodigoIBGEValue = CodigoIBGEMunicipio
            End If
            If Not Me.MunicipioEstaHomologado(Me.CodigoIBGEValue) Then Return ""
            If Municipio Is Nothing Then Return ""
            Return Municipio.LegislacaoRpsMunicipio()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds one new lot from a comma-separated list of control numbers and returns its number, or
    ''' -1 when no RPS was accepted. Rejected RPS never throw; each only adds a paragraph to
    ''' Mensagem. With "10,11,12", where 10 is already in lot 7, the new lot holds 11 and 12, and
    ''' Mensagem explains 10.
    ''' </summary>
    Public Function CriarLoteRps(ByVal Empresa_nf As Integer, ByVal Num_nfSepVirgula As String, ByVal Situacao_nflt As Integer, ByVal UsrCad_nflt As String) As Integer
        Dim oNFiscal As New GerNotaFiscal
        Dim objUtil As New Utilitarios.NFUtilitarios
        Dim oRepEmp As New Global.Talledex.UAU.Comp.GerEmpresas
        Dim objRec As UAUADODB.Recordset
        Dim objRecIBGE As UAUADODB.Recordset
        Dim oNumNF As Integer
        Dim oNumNflt As Integer = -1
        Dim oNumLote As Integer
        Dim vetNotaFiscal As String()
        Dim oTratTran As DAL.TransactionMgr = Nothing

        Try

            msMensagem = ""

            ' Each piece of the split is converted by ParaInteiro, so spaces after the commas
            ' reach that conversion unchanged.
            vetNotaFiscal = Num_nfSepVirgula.Split(","c)

            ' Begun before the loop so that the lot header, its return row and each envio row are
            ' committed or undone together.
            oTratTran = DAL.TransactionMgr.ThreadTransactionMgr()
            oTratTran.BeginTransaction()

            For Each sNumNF As String In vetNotaFiscal
                oNumNF = Utilitarios.NFUtilitarios.ParaInteiro(sNumNF)

                objRec = oNFiscal.ConsultarNotaFiscal(Empresa_nf, oNumNF, -1)


                ' A missing row falls to the Else branch at the end, which reports the note as
                ' missing or deleted.
                If Not objRec.EOF Then

                    oNumLote = objUtil.ParaInteiro(objRec.Fields.Item("NumNflt_nfev").Value)

                    'consulta os dados gerais da empresa de escrituração
                    objRecIBGE = oRepEmp.ConsultarEmpresa(objUtil.ParaInteiro(objRec.Fields.Item("EmpresaEscr_nf").Value))

                    ' The checks run in this order and the first match wins, so each skipped RPS
                    ' gets exactly one message.
                    If oNumLote > 0 Then
                        msMensagem &= IIf(msMensagem = "", "", vbCrLf) _
                                   & "A RPS de número " _
                                   & objRec.Fields.Item("NumRPS_nf").Value _
                                   & ", já está no lote " _
                                   & oNumLote _
                                   & "." _
                                   & vbCrLf _
                                   & "Essa RPS não será adicionada nesse lote."

                    ElseIf objRec.Fields.Item("Status_nf").Value = 1 Then
                        msMensagem &= IIf(msMensagem = "", "", vbCrLf) _
                                   & "A RPS de número " _
                                   & objRec.Fields.Item("NumRPS_nf").Value _
                                   & ", foi cancelada. " _
                                   & vbCrLf _
                                   & "Essa RPS não será adicionada nesse lote."

                    ElseIf Not objRec.Fields.Item("NfEletronica_nf").Value Then
                        msMensagem &= IIf(msMensagem = "", "", vbCrLf) _
                                   & "A RPS de número " _
                                   & objRec.Fields.Item("NumRPS_nf").Value _
                                   & ", não é do tipo eletrônica. " _
                                   & vbCrLf _
                                   & "Essa RPS não será adicionada nesse lote."

                    ElseIf objRec.Fields.Item("NumNfAux_nf").Value.ToString.Trim <> "0" AndAlso objUtil.ParaInteiro(objRec.Fields.Item("Prestador_CodIBGE_NfEnd").Value) <> 3144805 Then
                        msMensagem &= IIf(msMensagem = "", "", vbCrLf) _
                                   & "A RPS de número " _
                                   & objRec.Fields.Item("NumRPS_nf").Value _
                                   & ", já é uma NFSe. " _
                                   & vbCrLf _
                                   & "Essa RPS não será adicionada nesse lote."

                    ElseIf objRecIBGE.EOF OrElse objUtil.ParaInteiro(objRec.Fields.Item("Prestador_CodIBGE_NfEnd").Value) <> objUtil.ParaInteiro(objRecIBGE.Fields.Item("CodIBGE_cid").Value) Then
                        msMensagem &= IIf(msMensagem = "", "", vbCrLf) _
                                   & "A RPS de número " _
                                   & objRec.Fields.Item("NumRPS_nf").Value _
                                   & ", e número de controle " _
                                   & oNumNF _
                                   & ", teve o endereço da empresa de escrituração alterado." _
                                   & vbCrLf _
                                   & "Essa RPS não será adicionada nesse lote."

                    ElseIf Not Me.MunicipioEstaHomologado(objUtil.ParaInteiro(objRec.Fields.Item("Prestador_CodIBGE_NfEnd").Value)) Then
                        msMensagem &= IIf(msMensagem = "", "", vbCrLf) _
                                   & "A RPS de número " _
                                   & objRec.Fields.Item("NumRPS_nf").Value _
                                   & ", e número de controle " _
                                   & oNumNF _
                                   & ", tem um endereço para empresa de escrituração que não está pronto para ser utilizado no sistema como NFSe." _
                                   & vbCrLf _
                                   & "Essa RPS não será adicionada nesse lote."

                    Else
                        'valida se já criou o lote de RPS para NFSe
                        If oNumNflt = -1 Then
                            ' Creates the lot header with the current time, then its return row
                            ' with the caller's Situacao_nflt.
                            oNumNflt = oNFiscal.InserirNotaFiscalLoteRPSNfse(Date.Now, 0, UsrCad_nflt, "")
                            oNFiscal.InserirNotaFiscalLoteRPSRet(oNumNflt, Situacao_nflt, "")
                        End If
                        'adiciona a RPS no lote gerado
                        oNFiscal.InserirNotaFiscalEnvio(Empresa_nf, oNumNF, oNumNflt)

                        ' A separate instance is built for the RPS's own municipality, with the
                        ' same national flag.
                        Dim onProvedorNFSe As New NFSeTalledex(CInt(objRec.Fields.Item("Prestador_CodIBGE_NfEnd").Value), Me.mbAmbienteNacionalNFSe)

                        ' RPS numbering by municipality is recorded only when the provider's own
                        ' instance exists and declares that feature.
                        If Not onProvedorNFSe.Municipio Is Nothing AndAlso onProvedorNFSe.Municipio.MunicipioPossuiNumeracaoRps = True Then
                            oNFiscal.InserirNotaFiscalNumRpsMunicipio(Empresa_nf, objRec.Fields.Item("NumRPS_nf").Value, objRec.Fields.Item("Serie_nf").Value)
                        End If
                    End If
                Else
                    msMensagem &= IIf(msMensagem = "", "", vbCrLf) _
                               & "A RPS da empresa " _
                               & Empresa_nf _
                               & " e número de controle " _
                               & oNumNF _
                               & ", não existe ou foi excluída. Essa RPS não será adicionada nesse lote."
                End If
            Next

            ' Commits even when every RPS was rejected. Nothing was inserted then, and -1 is
            ' returned.
            oTratTran.CommitTransaction()

        Catch
            ' Undoes every insert made during this call, including the lot created for earlier
            ' RPS, before the exception propagates.
            oTratTran.RollbackTransaction()
            Throw
        End Try

        Return oNumNflt
    End Function

    ''' <summary>
    ''' Opens the NFS-e of one note at the municipality's site. Returns False, without opening
    ''' anything, when the note is missing, has no provider code, has no municipality instance, has
    ''' an empty link or is not yet an NFS-e.
    ''' </summary>
    Public Function ImprimirNFSe(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean
        Dim oNFiscal As New GerNotaFiscal
        Dim strLinkAcessoNFSe As String
        Dim objRec As UAUADODB.Recordset
        Try
            'consulta a RPS que será impressa
            objRec = oNFiscal.ConsultarNotaFiscal(Empresa_nf, Num_nf, -1)

            ' The last test is true when NumNfAux_nf equals "0", which the lot checks in
            ' CriarLoteRps treat as not yet an NFS-e.
            If objRec.EOF OrElse IsDBNull(objRec.Fields.Item("Prestador_CodIBGE_NfEnd").Value) OrElse Not Me.MunicipioEstaHomologado(objRec.Fields.Item("Prestador_CodIBGE_NfEnd").Value) OrElse Not objRec.Fields.Item("NumNfAux_nf").Value <> "0" Then
                Return False
            End If

            'Seta o código do municipio que gerou a NFSe
            CodigoIBGE = objRec.Fields.Item("Prestador_CodIBGE_NfEnd").Value

            'adquire o local de impressão da RPS
            strLinkAcessoNFSe = Municipio.MontarLinkAcessoNFSe(objRec, Fiscal.NFSe.ModoGerarLinkNFSe.Browser)

            ' An empty link from MontarLinkAcessoNFSe means the municipality offers no browser
            ' link for this note.
            If strLinkAcessoNFSe = "" Then
                Return False
            End If

            'abre o browser com o endereço da prefeitura
            Diagnostics.Process.Start(strLinkAcessoNFSe)

        Catch
            Throw
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Returns the municipality's tax regime options in array order, or the fixed four-item list
    ''' when no instance exists for the code. The call also changes the stored code.
    ''' </summary>
    Public Function CarregarRegimeTributacaoNotaFiscal(ByVal CodigoIbgeMunicipio As Integer) As Utilitarios.Vb6MultiValores
        Try
            Dim oListaArrayRegimeTributacao As New Utilitarios.Vb6MultiValores

            If MunicipioEstaHomologado(CodigoIbgeMunicipio) Then
                Dim VetRegimeTributacao As String() = Municipio.RegimeTributacao
                For i As Integer = 0 To VetRegimeTributacao.Length - 1
                    oListaArrayRegimeTributacao.AdicionarValor(VetRegimeTributacao(i))
                Next

            Else

                'Se não foi especificado o municipio, traz os dados de uma listagem padrão de todas as opções válidas de regime de tributação
                oListaArrayRegimeTributacao = New Utilitarios.Vb6MultiValores

                oListaArrayRegimeTributacao.AdicionarValor("1 - Microempresa municipal")
                oListaArrayRegimeTributacao.AdicionarValor("2 - Estimativa")
                oListaArrayRegimeTributacao.AdicionarValor("3 - Sociedade de profissionais")
                oListaArrayRegimeTributacao.AdicionarValor("4 - Cooperativa")
            End If

            Return oListaArrayRegimeTributacao

        Catch
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Starts from the municipality's operation nature list, or from the fixed six-item list when
    ''' no instance exists. It is then replaced entirely by the seven-item list when the CEP falls
    ''' in a listed range and dtCad is on or after the cut-off.
    ''' </summary>
    Public Function CarregarNaturezaOperacaoNotaFiscal(ByVal CodigoIbgeMunicipio As Integer, Optional ByVal dtCad As Date = Nothing, Optional ByVal strCepCidadeEmpEscr As String = "") As Utilitarios.Vb6MultiValores
        Try
            Dim oListaArrayNaturezaOperacao As New Utilitarios.Vb6MultiValores
            ' Stays False when no CEP is given, so the seven-item override cannot apply.
            Dim ValidaCepUnico As Boolean

            If MunicipioEstaHomologado(CodigoIbgeMunicipio) Then
                Dim VetNaturezaOperacao As String() = Municipio.NaturezaOperacao
                For i As Integer = 0 To VetNaturezaOperacao.Length - 1
                    oListaArrayNaturezaOperacao.AdicionarValor(VetNaturezaOperacao(i))
                Next

            Else

                'Se não foi especificado o municipio, traz os dados de uma listagem padrão de todas as opções válidas de natureza de operação
                oListaArrayNaturezaOperacao = New Utilitarios.Vb6MultiValores

                oListaArrayNaturezaOperacao.AdicionarValor("1 - Tributação no município")
                oListaArrayNaturezaOperacao.AdicionarValor("2 - Tributação fora do município")
                oListaArrayNaturezaOperacao.AdicionarValor("3 - Isenção")
                oListaArrayNaturezaOperacao.AdicionarValor("4 - Imune")
                oListaArrayNaturezaOperacao.AdicionarValor("5 - Exigibilidade suspensa por decisão judicial")
                oListaArrayNaturezaOperacao.AdicionarValor("6 - Exigibilidade suspensa por procedimento administrativo")
            End If

            If strCepCidadeEmpEscr <> "" Then
                ' Uses this object's national flag, so the CEP ranges come from instances built in
                ' the same mode.
                ValidaCepUnico = ValidaCEPISSNet(strCepCidadeEmpEscr, AmbienteNacionalNFSe)

            End If

            ' A dtCad left at its default is Date.MinValue, so it never passes the cut-off. An
            ' empty CEP skips the range check. The cut-off is the first of April 2024.
            If ValidaCepUnico And dtCad >= New Date(2024, 4, 1) Then
                oListaArrayNaturezaOperacao = New Utilitarios.Vb6MultiValores

                oListaArrayNaturezaOperacao.AdicionarValor("1 - Exigível")
                oListaArrayNaturezaOperacao.AdicionarValor("2 - Não incidência")
                oListaArrayNaturezaOperacao.AdicionarValor("3 - Isenção")
                oListaArrayNaturezaOperacao.AdicionarValor("4 - Exportação de serviço")
                oListaArrayNaturezaOperacao.AdicionarValor("5 - Imunidade")
                oListaArrayNaturezaOperacao.AdicionarValor("6 - Exigibilidade Suspensa por Decisão Judicial")
                oListaArrayNaturezaOperacao.AdicionarValor("7 - Exigibilidade Suspensa por Processo Administrativo")
            End If

            Return oListaArrayNaturezaOperacao

        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Checks the CEP against the range pairs of four municipality interfaces in turn and returns
    ''' True on the first match. The comparison is between strings, not numbers, so the CEP must use
    ''' the same digit count and format as the stored ranges: "9" sorts after "74000000".
    ''' </summary>
    Public Function ValidaCEPISSNet(ByVal strCepCidadeEmpEscr As String, Optional ByVal ambienteEmissaoNFSeNacional As Boolean = False) As Boolean
        Dim oObjImposto As New GerNotaFiscal
        Dim objInterface = oObjImposto.CriarInterfaceMunicipio(CodigoMunicipioIBGE.AparecidaGoiania, ambienteEmissaoNFSeNacional)
        ' The loop bound comes from the start array, so each interface must supply at least as
        ' many end entries as start entries.
        For i = 0 To UBound(objInterface.FaixaCepInicialMunicipio, 1)
            If strCepCidadeEmpEscr >= objInterface.FaixaCepInicialMunicipio(i) And strCepCidadeEmpEscr <= objInterface.FaixaCepFinalMunicipio(i) Then
                Return True
            End If
        Next

        objInterface = oObjImposto.CriarInterfaceMunicipio(CodigoMunicipioIBGE.Brasilia, ambienteEmissaoNFSeNacional)
        For i = 0 To UBound(objInterface.FaixaCepInicialMunicipio, 1)
            If strCepCidadeEmpEscr >= objInterface.FaixaCepInicialMunicipio(i) And strCepCidadeEmpEscr <= objInterface.FaixaCepFinalMunicipio(i) Then
                Return True
            End If
        Next

        objInterface = oObjImposto.CriarInterfaceMunicipio(CodigoMunicipioIBGE.Cuiaba, ambienteEmissaoNFSeNacional)
        For i = 0 To UBound(objInterface.FaixaCepInicialMunicipio, 1)
            If strCepCidadeEmpEscr >= objInterface.FaixaCepInicialMunicipio(i) And strCepCidadeEmpEscr <= objInterface.FaixaCepFinalMunicipio(i) Then
                Return True
            End If
        Next

        objInterface = oObjImposto.CriarInterfaceMunicipio(CodigoMunicipioIBGE.RibeiraoPreto, ambienteEmissaoNFSeNacional)
        For i = 0 To UBound(objInterface.FaixaCepInicialMunicipio, 1)
            If strCepCidadeEmpEscr >= objInterface.FaixaCepInicialMunicipio(i) And strCepCidadeEmpEscr <= objInterface.FaixaCepFinalMunicipio(i) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Stored as given and copied onto the instance at each operation. Only municipalities for
    ''' which MunicipioUsaLoginSenhaServico is True need it.
    ''' </summary>
    Private msLoginServico As String
    Public Property LoginService As String
        Get
            Return msLoginServico
        End Get
        Set(ByVal Value As String)
            msLoginServico = Value
        End Set
    End Property

    Private msSenhaServico As String
    Public Property SenhaServico As String
        Get
            Return msSenhaServico
        End Get
        Set(ByVal Value As String)
            msSenhaServico = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds a multi-line message with the fixed list of causes, the service URL when an instance
    ''' exists, and the exception text and stack trace. It always returns False, so callers can
    ''' return its result directly.
    ''' </summary>
    Private Function TratamentoErrosPadrao(ByVal ex As Exception) As Boolean
        Dim sMensagem As String = ""
        sMensagem = "Não foi possível concluir o serviço de entrega e comunicação com o webservice da prefeitura. As possíveis causas são:" & vbCrLf & _
                    " 1 - O WebService da prefeitura está fora do ar." & vbCrLf & _
                    " 2 - A Internet não está funcionando." & vbCrLf & _
                    " 3 - O usuário não tem permissão para acessar a internet, ou não tem permissão para acessar o WebService da prefeitura." & vbCrLf & _
                    " 4 - Alguma informação inconsistente ao gerar o XML de envio." & vbCrLf & _
                    " 5 - Outra informação não mencionada acima." & vbCrLf & vbCrLf & _
                    " Informações complementares:" & vbCrLf
        If Not Municipio Is Nothing Then
            sMensagem &= " - Endereço de acesso ao WebService da prefeitura: " & Municipio.ServicoWebService.UrlWebService & _
                         vbCrLf
        End If
        If Not ex Is Nothing Then
            sMensagem &= " - Mensagem informada pelo serviço que foi executado:" & vbCrLf & _
                         " - " & ex.Message & vbCrLf & " - Local: " & vbCrLf & " - " & ex.StackTrace
        End If
        ' With no instance there is no events object, so the message is dropped and the caller
        ' only sees False.
        If Not Municipio Is Nothing Then
            EventosNFSe.onPendenciasExecucao(sMensagem)
        End If
        Return False
    End Function
    ''' <summary>
    ''' In the national mode one national class handles every code and is kept only when it accepts
    ''' the city. Otherwise the code selects one class per supported municipality, each told whether
    ''' to use the test environment. Unmatched codes leave Municipio Nothing.
    ''' </summary>
    Private Sub CriaInstanciaMunicipio()
        Try
            If mbAmbienteNacionalNFSe = True Then
                Dim oMunicipio As New Modelos.Nacional.Municipio.MunicipiosNFSe(SistemaEmHomologacao,
                                                                                Me.CodigoIBGEValue)
                If oMunicipio.CidadeHomologada Then
                    MunicipioValue = oMunicipio
                Else
                    MunicipioValue = Nothing
                End If
            Else
                'instancia o municipio processado
                Select Case CodigoIBGEValue
                    Case CodigoMunicipioIBGE.AparecidaGoiania
                        MunicipioValue = New Municipios.AparecidaGoiania(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.SaoPaulo
                        MunicipioValue = New Municipios.SaoPaulo(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.RioJaneiro
                        MunicipioValue = New Municipios.RioJaneiro(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.BeloHorizonte
                        MunicipioValue = New Municipios.BeloHorizonte(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Goiania
                        MunicipioValue = New Municipios.Goiania(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Cuiaba
                        MunicipioValue = New Municipios.Cuiaba(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.SaoLuis
                        MunicipioValue = New Municipios.SaoLuis(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.RibeiraoPreto
                        MunicipioValue = New Municipios.RibeiraoPreto(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Parauapebas
                        MunicipioValue = New Municipios.Parauapebas(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Guarulhos
                        MunicipioValue = New Municipios.Guarulhos(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.SaoJoseDosPinhais
                        MunicipioValue = New Municipios.SaoJoseDosPinhais(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.CamposDosGoytacazes
                        MunicipioValue = New Municipios.CamposDosGoytacazes(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Santos
                        MunicipioValue = New Municipios.Santos(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.SaoBernardoDoCampo
                        MunicipioValue = New Municipios.SaoBernardoDoCampo(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.SaoJoseDoRioPreto
                        MunicipioValue = New Municipios.SaoJoseDoRioPreto(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Belem
                        MunicipioValue = New Municipios.Belem(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Manaus
                        MunicipioValue = New Municipios.Manaus(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Macae
                        MunicipioValue = New Municipios.Macae(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Maraba
                        MunicipioValue = New Municipios.Maraba(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.NovaLima
                        MunicipioValue = New Municipios.NovaLima(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Brasilia
                        MunicipioValue = New Municipios.Brasilia(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Sorocaba
                        MunicipioValue = New Municipios.Sorocaba(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Campinas
                        MunicipioValue = New Municipios.Campinas(Me.SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Fortaleza
                        MunicipioValue = New Municipios.Fortaleza(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.RioClaro
                        MunicipioValue = New Municipios.RioClaro(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Maracanau
                        MunicipioValue = New Municipios.Maracanau(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Macapa
                        MunicipioValue = New Municipios.Macapa(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Marituba
                        MunicipioValue = New Municipios.Marituba(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.SaoJoaoBoaVista
                        MunicipioValue = New Municipios.SaoJoaoBoaVista(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Taubate
                        MunicipioValue = New Municipios.Taubate(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Betim
                        MunicipioValue = New Municipios.Betim(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.SantanaDeParnaiba
                        MunicipioValue = New Municipios.SantanaDeParnaiba(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.Blumenal
                        MunicipioValue = New Municipios.Blumenau(SistemaEmHomologacao)
                    Case CodigoMunicipioIBGE.SaoJoseDoBelmonte
                        MunicipioValue = New Municipios.SaoJoseDoBelmonte(SistemaEmHomologacao)
                    Case Else
                        MunicipioValue = Nothing
                End Select
            End If

            ' The new instance is set as its own ServicoWebService and is stamped with the code,
            ' which MunicipioEstaHomologado compares to decide whether to rebuild.
            If Not Municipio Is Nothing Then
                Municipio.ServicoWebService = Me.Municipio
                Municipio.MunicipioIBGE = Me.CodigoIBGEValue
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the other queries. It tells whether the caller must fill LoginService and
    ''' SenhaServico, and is False when no instance can be built.
    ''' </summary>
    Public Function MunicipioUsaLoginSenhaServico(Optional ByVal CodigoIBGEMunicipio As Integer = -1) As Boolean
        Try
            If CodigoIBGEMunicipio <> -1 Then
                Me.CodigoIBGEValue = CodigoIBGEMunicipio
            End If
            If Not Me.MunicipioEstaHomologado(Me.CodigoIBGEValue) Then Return False
            If Municipio Is Nothing Then Return False
            Return Municipio.MunicipioUsaLoginSenhaServico
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
