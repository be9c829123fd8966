' Gets NF-e and CT-e documents for one company, either by downloading them by access key with the
' company's digital certificate or by reading XML text already on hand, then loads each into an
' NFDados and records it through GerNotaFiscalEntrada. The company's CNPJ and IBGE code come from
' the companies table through BuscarInformacoesEmpresa. The certificate is resolved lazily on
' first use, and progress, alerts and pending messages are all raised on the shared
' NFTalledexEventos instance. Each import method sets TipoImportacao (0 for NF-e, 1 for CT-e), and
' GravarArquivoNFe reads it together with the matching services object, so saving must follow an
' import on the same instance.
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Comp.Utilitarios.Certificado
Imports Talledex.UAU.Fiscal.Eventos
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Fiscal.CTe.Classes.Serializar
Imports Talledex.UAU.Fiscal.CTe.DestinatarioCTe
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Excecoes = Talledex.UAU.Fiscal.Utilitarios.ExceptionUAUFiscal

Namespace NFe.Destinatario

    ''' <summary>
    ''' COM clients create the object through the parameterless constructor, so they call
    ''' CriarInstanciaVB6 afterwards to supply the certificate, PIN, company and environment that
    ''' the parameterized constructor would set.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class NFeTalledexDestinatario : Implements IDisposable

        ''' <summary>
        ''' Looks up CT-e XML already stored for a key and company; BuscarCTePorChave and
        ''' GravarArquivoNFe both read CT-e content from here rather than from the download object.
        ''' </summary>
        Private GerenciadoraCTe As New GerCTe
        ''' <summary>
        ''' Stays Nothing until the CertificadoDigital property first resolves it, and from then on
        ''' is reused.
        ''' </summary>
        Private CertificadoDigitalValue As X509Certificate2 = Nothing
        Private NFEventosAcoesValue As New NFTalledexEventos
        ''' <summary>
        ''' -1 means the company record has not been loaded yet; the CodigoIBGE property queries
        ''' again while the value is still -1.
        ''' </summary>
        Private CodigoIBGEValue As Integer = -1
        Private NomeCertificadoValue As String 'Propriedade que deve armazenar o nome do cert que será usado
        Private NumeroPINValue As String 'Armazenas o PIN do certificado A3
        Private InscricaoCNPJValue As String 'Propietário para armazenar o CNPJ da empresa
        Private CodigoEmpresaValue As Integer 'Propriedade que armazena o código da empresa que será usado os cert
        Private SistemaHomologacaoValue As Boolean    'Armazena se acessa em produção ou homologação na classe
        Private ServicosNFeValue As DestinatarioServicos
        Private ServicosCTEValue As DestinatarioServicosCTe
        Private NotaFiscalInfoValue As NFDados
        ''' <summary>
        ''' 0 selects the NF-e path and 1 the CT-e path in GravarArquivoNFe; it is 0 until an import
        ''' method changes it.
        ''' </summary>
        Private TipoImportacao As Integer
        ''' <summary>
        ''' Key from the last BuscarCTePorChave call; GravarArquivoNFe uses it to re-read the stored
        ''' CT-e and to name the file.
        ''' </summary>
        Private ChaveCTeValue As String

        Public Sub New()
            ' With -1 and an empty CNPJ, reading InscricaoCNPJ or CodigoIBGE queries the company
            ' with code -1 unless CriarInstanciaVB6 has been called first.
            Me.CodigoEmpresaValue = -1
            Me.InscricaoCNPJValue = ""
        End Sub

        Public Sub New(NomeCertificadoASerUsado As String, NumeroPINCertificadoDigitalA3 As String, CodigoEmpresa As Integer, EmHomologacao As Boolean)
            CriarInstanciaVB6(NomeCertificadoASerUsado, NumeroPINCertificadoDigitalA3, CodigoEmpresa, EmHomologacao)
        End Sub

        ''' <summary>
        ''' The settings are stored before the company lookup, so an unknown company code makes this
        ''' call throw after the fields are already set.
        ''' </summary>
        Public Sub CriarInstanciaVB6(NomeCertificadoASerUsado As String, NumeroPINCertificadoDigitalA3 As String, CodigoEmpresa As Integer, EmHomologacao As Boolean)
            Me.NomeCertificadoValue = NomeCertificadoASerUsado
            Me.NumeroPINValue = NumeroPINCertificadoDigitalA3
            Me.CodigoEmpresaValue = CodigoEmpresa
            Me.SistemaHomologacaoValue = EmHomologacao
            'Busca informações na tabela de empresas
            BuscarInformacoesEmpresa()
        End Sub

        Private Sub BuscarInformacoesEmpresa()
            Try
                ' A Nothing or empty recordset is treated as an unknown or missing company code
                ' and raises a plain Exception; the Catch below only rethrows it unchanged.
                Dim RS As UAUADODB.Recordset = New Comp.GerEmpresas().ConsultarEmpresa(Me.CodigoEmpresaValue)
                If RS Is Nothing OrElse RS.EOF Then
                    Throw New Exception("Não foi informado o código da empresa que está realizando o serviço ou o código informado não foi encontrado.")
                Else
                    'inscrição do cnpj da empresa do destinatário
                    Me.InscricaoCNPJValue = RS.Fields("CGC_emp").Value & ""
                    Me.CodigoIBGEValue = NFUtilitarios.ParaInteiro(RS.Fields("CodIBGE_cid").Value)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Validar o caminho do arquivo, caso seja válido retorna o diretório, nome do arquivo e extensão
        ''' </summary>
        ''' <param name="PathArquivo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ValidarDiretorioArquivo(PathArquivo As String, ByRef DiretorioArquivo As String, ByRef NomeArquivoComExtensao As String, Optional ByRef ExtensaoDoArquivo As String = "") As Boolean
            Try
                ' An empty path or a file that does not exist clears all three outputs and returns
                ' False instead of throwing.
                If String.IsNullOrEmpty(PathArquivo) OrElse Not File.Exists(PathArquivo) Then
                    DiretorioArquivo = String.Empty
                    NomeArquivoComExtensao = String.Empty
                    ExtensaoDoArquivo = String.Empty
                    Return False
                End If


                Dim FI As New FileInfo(PathArquivo)
                ' The trailing backslash lets callers append the file name directly. For example,
                ' C:\Notas\123.xml gives "C:\Notas\", "123.xml" and ".xml".
                DiretorioArquivo = FI.DirectoryName & "\"
                NomeArquivoComExtensao = FI.Name
                ExtensaoDoArquivo = FI.Extension

                Return True

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Propriedade que retorna o nome do certificado que está sendo usado
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NomeCertificado() As String
            Get
                Return Me.NomeCertificadoValue
            End Get
        End Property

        ''' <summary>
        ''' Propriedade que sempre retorna o número do PIN vindo da estância da classe
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NumeroPIN() As String
            Get
                Return Me.NumeroPINValue
            End Get
        End Property

        Public ReadOnly Property CodigoIBGE() As Integer
            Get
                ' Each read queries the companies table again for as long as the value is still
                ' -1.
                If Me.CodigoIBGEValue = (-1) Then
                    BuscarInformacoesEmpresa()
                End If

                Return Me.CodigoIBGEValue
            End Get
        End Property

        ''' <summary>
        ''' Propriedade usada para consultar o CNPJ da empresa que está realizando a verificação
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property InscricaoCNPJ() As String
            Get
                ' An empty CNPJ triggers the company lookup on every read, and the stored value is
                ' passed through SomenteNumeros before it is returned.
                If String.IsNullOrEmpty(Me.InscricaoCNPJValue) Then
                    'fazer a consulta do CNPJ da empresa
                    BuscarInformacoesEmpresa()
                End If
                Return NFUtilitarios.SomenteNumeros(Me.InscricaoCNPJValue)
            End Get
        End Property

        Public ReadOnly Property SistemaHomologacao() As Boolean
            Get
                Return Me.SistemaHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Settable so a caller can swap the event sink. Services objects receive whichever
        ''' instance is current when they are constructed, so a later swap does not reach them.
        ''' </summary>
        Public Property NFEventosAcoes() As NFTalledexEventos
            Get
                Return Me.NFEventosAcoesValue
            End Get
            Set(ByVal value As NFTalledexEventos)
                Me.NFEventosAcoesValue = value
            End Set
        End Property

        ''' <summary>
        ''' Propriedade que guarda o certificado digital que foi informado no VB6
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CertificadoDigital() As X509Certificate2
            Get
                ' On first access a progress message is raised, the certificate list is built, and
                ' the certificate named by NomeCertificado must be connected or an Excecoes of
                ' kind CertificadoDigital is thrown.
                If Me.CertificadoDigitalValue Is Nothing Then
                    Me.NFEventosAcoes.onExecutarAcao("Iniciando o certificado digital para executar as operações. Isso pode demorar um pouco, aguarde...")

                    Dim Certs As New X509Certificados

                    Certs.CertificadoDigitalIniciarListaNomes()

                    If Not Certs.CertificadoDigitalConectado(Me.NomeCertificado) Then
                        Throw New Excecoes("Certificado digital não conectado, ou inacessível", Excecoes.ExceptionUAU.CertificadoDigital)
                    End If

                    Me.CertificadoDigitalValue = Certs.CertificadoDigital(Me.NomeCertificado)

                    ' The PIN is applied only when the certificate requires one and a PIN was
                    ' given. Otherwise the certificate is cached and returned without PIN
                    ' initialization.
                    If Certs.CertificadoDigitalPrecisaPIN(Me.CertificadoDigitalValue) AndAlso Not String.IsNullOrEmpty(Me.NumeroPIN) Then
                        Certs.InicializarCertificadoV3(Me.NumeroPIN, Me.CertificadoDigitalValue)
                    End If
                End If

                ' Later reads return the cached certificate without listing or checking
                ' certificates again.
                Return Me.CertificadoDigitalValue
            End Get
        End Property

        Public ReadOnly Property NotaFiscalInfo As NFDados
            Get
                Return Me.NotaFiscalInfoValue
            End Get
        End Property

        ''' <summary>
        ''' Tries the stored XML first and downloads from the Receita only when none is stored. The
        ''' stored copy is then deserialized, loaded into NFDados and recorded as "CT". The result
        ''' reports whether NFDados loaded the document.
        ''' </summary>
        Public Function BuscarCTePorChave(ChaveCTe As String, captcha As String, ByRef msgErroRetorno As String) As Boolean
            Try
                ' Mode and key are set before anything can fail, so GravarArquivoNFe targets the
                ' CT-e path even after a failed search.
                TipoImportacao = 1
                Me.ChaveCTeValue = ChaveCTe
                ' Building the services object reads CertificadoDigital, CodigoIBGE and
                ' InscricaoCNPJ, so certificate or company failures surface here and go to the
                ' Catch blocks below.
                ServicosCTEValue = New DestinatarioServicosCTe(CertificadoDigital, Me.CodigoIBGE, Me.InscricaoCNPJ, Me.SistemaHomologacao, Me.NFEventosAcoes, 16)
                Dim xmlCTe As String = ""
                Dim objCTe As New cteProc()
                Dim gerNotaFiscalEntrada As New GerNotaFiscalEntrada
                Dim retornoUpload As Boolean = False

                ' The IBGE check runs only after the services object has been built, so an invalid
                ' code still requires the certificate to resolve first.
                If Not CodigoIBGEeValido(CodigoIBGEValue) Then
                    NFEventosAcoesValue.onPendenciasExecucao("O código do IBGE da localidade que está cadastrada a empresa de escrituração, não é um código do IBGE válido ou está vazio.")
                    Return False
                End If

                Me.NFEventosAcoes.onExecutarAcao("Verificando se existe o arquivo na base.")

                ' If the database already holds the CT-e, xmlCTe is filled and no download is
                ' attempted.
                If Not GerenciadoraCTe.PreencherXMLDocumento(xmlCTe, ChaveCTe, CodigoEmpresaValue) Then
                    Me.NFEventosAcoes.onExecutarAcao("Realizando o download dos arquivos na Receita.")
                    If ServicosCTEValue.RealizarDownloadArquivoCTe(ChaveCTe, Me.CodigoEmpresaValue) Then
                        If (ServicosCTEValue.DownloadArquivo.RealizouDownloadCTe()) Then
                            Me.NFEventosAcoes.onExecutarAcao("Gravando os CT-e encontrados.")
                            If ServicosCTEValue.DownloadArquivo.GravarArquivoReceita.Sucesso Then
                                ' After a successful save from the Receita, the XML is read back
                                ' from the database, so xmlCTe always comes from the stored copy
                                ' and never straight from the download.
                                If Not GerenciadoraCTe.PreencherXMLDocumento(xmlCTe, ChaveCTe, Me.CodigoEmpresaValue) Then
                                    Me.NFEventosAcoesValue.onPendenciasExecucao("------------  FOI REALIZADO O SERVIÇO DE DOWNLOAD DO CT-E COM O SEGUINTE RESULTADO  ------------")
                                    Me.NFEventosAcoesValue.onPendenciasExecucao("Não foi encontrado nenhum CT-e com a chave informada.")
                                    retornoUpload = False
                                End If
                            End If
                        End If
                    Else
                        ' Event messages come first, followed by a blank line and then the
                        ' download messages; either object may be Nothing and is then left out.
                        Dim msgErro As String = ""
                        If ServicosCTEValue.EventoArquivo IsNot Nothing Then
                            msgErro = ServicosCTEValue.EventoArquivo.MensagensRetorno()
                            msgErro += vbCrLf & vbCrLf
                        End If
                        If ServicosCTEValue.DownloadArquivo IsNot Nothing Then
                            msgErro += ServicosCTEValue.DownloadArquivo.MensagensRetorno()
                        End If

                        Me.NFEventosAcoes.onPendenciasExecucao(msgErro)
                    End If
                End If

                ' An empty xmlCTe means neither the database nor the download produced a document.
                If xmlCTe <> "" Then
                    objCTe = ServicosSefaz.DeserializarCTeProcessada(xmlCTe)
                    NotaFiscalInfoValue = New NFDados(objCTe, Me.NFEventosAcoes)
                    gerNotaFiscalEntrada.GravarNotaFiscalXML(NotaFiscalInfoValue, xmlCTe, "CT")
                    Return NotaFiscalInfoValue.CarregouANotaFiscal()
                Else
                    Return retornoUpload
                End If
            Catch ex As Excecoes
                ' Errors flagged EErroUAUFiscal become a pending message and a False result. Any
                ' other Excecoes rethrows its inner Erro instead of itself.
                If ex.EErroUAUFiscal Then
                    Me.NFEventosAcoes.onPendenciasExecucao(ex.MensagemPersonalizada)
                    Return False
                Else
                    Throw ex.Erro
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Faz o download de uma nota fiscal no Sefaz
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function BuscarNFePorChave(ChaveNfe As String) As Boolean
            Dim gerNotaFiscalEntrada As New GerNotaFiscalEntrada
            Try    'realiza o download da nota fiscal
                TipoImportacao = 0
                ' As in the CT-e path, building the services object resolves the certificate and
                ' company data before the IBGE code is checked.
                ServicosNFeValue = New DestinatarioServicos(CertificadoDigital, Me.CodigoIBGE, Me.InscricaoCNPJ, Me.SistemaHomologacao, Me.NFEventosAcoes, 16)

                If Not CodigoIBGEeValido(CodigoIBGEValue) Then
                    NFEventosAcoesValue.onPendenciasExecucao("O código do IBGE da localidade que está cadastrada a empresa de escrituração, não é um código do IBGE válido ou está vazio.")
                    Return False
                End If

                Dim RealizouDownload As Boolean
                ' OrElse and AndAlso short-circuit. The first download is tried, and only if it
                ' fails for lack of manifestation is a request event sent. Only if that event
                ' succeeds is the download retried. Both branches then read RealizouDownloadNFe,
                ' so the outcome depends on the download state, not on which branch ran.
                If ServicosNFeValue.RealizarDownloadNFe(ChaveNfe) OrElse
                (ServicosNFeValue.DownloadArquivo.NaoRealizouDownloadFaltaManifestacao AndAlso
                 ServicosNFeValue.EnviarSolicitacaoNFe(ChaveNfe) AndAlso
                 ServicosNFeValue.EventoArquivo.RealizouEventoComSucesso AndAlso
                 ServicosNFeValue.RealizarDownloadNFe(ChaveNfe)) Then
                    RealizouDownload = ServicosNFeValue.DownloadArquivo.RealizouDownloadNFe()
                Else
                    RealizouDownload = ServicosNFeValue.DownloadArquivo.RealizouDownloadNFe()
                End If

                If RealizouDownload Then
                    'pega as informações da nota fiscal eletrônica
                    Me.NotaFiscalInfoValue = New NFDados(ServicosNFeValue.DownloadArquivo.DadosNFe, Me.NFEventosAcoes)
                    ' The return value follows whether NFDados loaded the note, but the XML is
                    ' recorded as "NF" either way.
                    RealizouDownload = Me.NotaFiscalInfoValue.CarregouANotaFiscal()
                    gerNotaFiscalEntrada.GravarNotaFiscalXML(Me.NotaFiscalInfoValue, ServicosNFeValue.DownloadArquivo.DadosNFe.NFe.OuterXml, "NF")
                Else
                    ' Event messages come first, followed by a blank line and then the download
                    ' messages, all raised as one pending message.
                    Dim MsgErro As String = ""
                    If ServicosNFeValue.EventoArquivo IsNot Nothing Then
                        MsgErro = ServicosNFeValue.EventoArquivo.MensagensRetorno()
                        MsgErro += vbCrLf & vbCrLf
                    End If
                    If ServicosNFeValue.DownloadArquivo IsNot Nothing Then
                        MsgErro += ServicosNFeValue.DownloadArquivo.MensagensRetorno()
                    End If
                    Me.NFEventosAcoes.onPendenciasExecucao(MsgErro)
                End If

                Return RealizouDownload

            Catch ex As Excecoes
                If ex.EErroUAUFiscal Then
                    Me.NFEventosAcoes.onPendenciasExecucao(ex.MensagemPersonalizada)
                    Return False
                Else
                    Throw ex.Erro
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Preenche uma nota já disponível no PC do XML e carrega na class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function PreencherNFePorXML(ArquivoAberto As String) As Boolean
            ' ArquivoAberto receives XML text, such as the string returned by AbrirArquivoXML, and
            ' is recorded in the same way as downloaded XML. ServicosNFeValue is not set here, so
            ' GravarArquivoNFe can only write what an earlier BuscarNFePorChave on this instance
            ' downloaded.
            TipoImportacao = 0
            Dim gerNotaFiscalEntrada As New GerNotaFiscalEntrada
            Try
                Me.NFEventosAcoes.onExecutarAcao("Fazendo a leitura do XML da NF-e.")

                'obtém o objeto do arquivo de XML carregado
                Dim nfProc As TNfeProc = ServicosSefaz.DeserializarNFeProcessada(ArquivoAberto)
                'Pega as informações da nota
                Me.NotaFiscalInfoValue = New NFDados(nfProc, Me.NFEventosAcoes)

                gerNotaFiscalEntrada.GravarNotaFiscalXML(Me.NotaFiscalInfoValue, ArquivoAberto, "NF")

                Return Me.NotaFiscalInfoValue.CarregouANotaFiscal()
            Catch ex As Excecoes
                ' Only Excecoes is caught. Any other exception from deserialization or recording
                ' propagates unchanged.
                If ex.EErroUAUFiscal Then
                    Me.NFEventosAcoes.onPendenciasExecucao(ex.MensagemPersonalizada)
                    Return False
                Else
                    Throw ex.Erro
                End If
            End Try
        End Function

        Public Function PreencherCTePorXML(ArquivoAberto As String) As Boolean
            ' Same flow as PreencherNFePorXML, but for a CT-e: it deserializes a cteProc and
            ' records the result as "CT".
            TipoImportacao = 1
            Dim gerNotaFiscalEntrada As New GerNotaFiscalEntrada
            Try
                Me.NFEventosAcoes.onExecutarAcao("Fazendo a leitura do XML da NF-e.")

                'obtém o objeto do arquivo de XML carregado
                Dim cteProc As cteProc = ServicosSefaz.DeserializarCTeProcessada(ArquivoAberto)
                'Pega as informações da nota
                Me.NotaFiscalInfoValue = New NFDados(cteProc, Me.NFEventosAcoes)

                gerNotaFiscalEntrada.GravarNotaFiscalXML(Me.NotaFiscalInfoValue, ArquivoAberto, "CT")

                Return Me.NotaFiscalInfoValue.CarregouANotaFiscal()
            Catch ex As Excecoes
                If ex.EErroUAUFiscal Then
                    Me.NFEventosAcoes.onPendenciasExecucao(ex.MensagemPersonalizada)
                    Return False
                Else
                    Throw ex.Erro
                End If
            End Try
        End Function
        ''' <summary>
        ''' Grava no caminho informado o arquivo XML que está em memória
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GravarArquivoNFe(Caminho As String) As Boolean
            Dim arqSwNota As StreamWriter = Nothing
            Dim RetornoChaveNFe As String = ""
            Dim retornoXMLNota As String = ""
            Dim docDemonstrativo As String = ""

            Try
                ' The mode from the last import picks the key, the XML and the file suffix. For
                ' example, mode 0 with key K writes Caminho\K-procnfe.xml.
                Select Case TipoImportacao
                    Case 0
                        ' If nothing was downloaded in this mode, the method raises an alert and
                        ' returns False instead of throwing, and no file is written.
                        If ServicosNFeValue Is Nothing OrElse Not ServicosNFeValue.DownloadArquivo.RealizouDownloadNFe() Then
                            Me.NFEventosAcoes.onExecutarAlerta("Não foi realizado o download da NF-e, não será possível salvar o arquivo.")
                            Return False
                        Else
                            RetornoChaveNFe = ServicosNFeValue.DownloadArquivo.ChaveNFe
                            retornoXMLNota = ServicosNFeValue.DownloadArquivo.NFEXmlString
                            docDemonstrativo = "procnfe"
                        End If
                    Case 1
                        If ServicosCTEValue Is Nothing OrElse Not ServicosCTEValue.DownloadArquivo.RealizouDownloadCTe() Then
                            Me.NFEventosAcoes.onExecutarAlerta("Não foi realizado o download da CTe, não será possível salvar o arquivo.")
                            Return False
                        Else
                            RetornoChaveNFe = Me.ChaveCTeValue
                            ' CT-e content is re-read from the database using the last searched
                            ' key, so a key whose XML is not stored returns False with an alert.
                            If Not GerenciadoraCTe.PreencherXMLDocumento(retornoXMLNota, RetornoChaveNFe, Me.CodigoEmpresaValue) Then
                                Me.NFEventosAcoes.onExecutarAlerta("Não foi realizado o download da CTe, não será possível salvar o arquivo.")
                                Return False
                            End If
                            docDemonstrativo = "proccte"
                        End If
                End Select

                ' Missing folders are created. An existing file with the same name is overwritten
                ' because the StreamWriter is opened with append set to False.
                If Not Directory.Exists(Caminho) Then
                    Directory.CreateDirectory(Caminho)
                End If

                Dim Dir = New DirectoryInfo(Caminho)

                ' Encoding.UTF8 makes the StreamWriter emit a byte-order mark before the XML.
                arqSwNota = New StreamWriter(Dir.FullName & "\" & RetornoChaveNFe & "-" & docDemonstrativo & ".xml", False, Encoding.UTF8)
                arqSwNota.Write(retornoXMLNota)

                Return True
            Catch
                Throw
            Finally
                ' The writer is closed on both success and exception, which also flushes the
                ' written XML to disk.
                If arqSwNota IsNot Nothing Then
                    arqSwNota.Close()
                    arqSwNota.Dispose()
                    arqSwNota = Nothing
                End If
            End Try
        End Function

        Public Function AbrirArquivoXML(CaminhoArquivo As String) As String
            Dim arq As StreamReader = Nothing
            Dim GerNota As New GerNotaFiscalEntrada

            Try
                ' A file that fails the UTF-8 check yields an alert and an empty string, so
                ' callers must treat "" as failure.
                If Not Comp.MetodosGerais.FileEncoderIsUTF8(CaminhoArquivo) Then
                    NFEventosAcoesValue.onExecutarAlerta("Arquivo inválido ou não é compatível com o formato UTF-8 aceito pelo sistema.")
                    Return ""
                End If

                arq = New StreamReader(CaminhoArquivo, Encoding.UTF8)

                ' The whole file is returned as one string, which is the form PreencherNFePorXML
                ' and PreencherCTePorXML deserialize.
                Return arq.ReadToEnd

            Catch ex As Excecoes
                If ex.EErroUAUFiscal Then
                    Me.NFEventosAcoes.onPendenciasExecucao(ex.MensagemPersonalizada)
                    Return ""
                Else
                    Throw ex.Erro
                End If

            Finally
                If arq IsNot Nothing Then
                    arq.Close()
                    arq.Dispose()
                    arq = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Builds a fresh certificate list and uses the name passed in, independent of
        ''' NomeCertificadoValue and the cached certificate.
        ''' </summary>
        Public Function BuscarCNPJCertificado(NomeCertificado As String) As String
            Dim CNPJ As String

            Try
                Dim certs As New X509Certificados
                certs.CertificadoDigitalIniciarListaNomes()
                Dim objCert As X509Certificate2 = certs.CertificadoDigital(NomeCertificado)
                CNPJ = certs.CertificadoDigitalCNPJ(objCert).CNPJ
            Catch
                Throw
            End Try

            Return CNPJ
        End Function

        Public Function CodigoIBGEeValido(CodigoIBGE As Integer) As Boolean

            Try
                Dim UFValida As Boolean = False

                ' A six-digit municipal code is first passed to BuscaCodigoIBGEComDigito, and the
                ' result replaces the code before the state prefix is checked.
                If CodigoIBGE.ToString().Length = 6 Then
                    Dim buscaIBGE As New NFUtilitarios
                    CodigoIBGE = buscaIBGE.BuscaCodigoIBGEComDigito(CodigoIBGE)
                End If

                ' Codes with fewer than two characters, such as 0, cannot hold a state prefix and
                ' fail at once.
                If CodigoIBGE.ToString.Length < 2 Then Return False

                Dim tabela As Array = [Enum].GetValues(GetType(Classes.Serializar.TCodUfIBGE))

                ' The first two characters of the code are compared with each TCodUfIBGE value.
                ' For 3550308, "35" is compared, and the loop stops at the first match.
                For Each UF As Integer In tabela
                    If UF = CodigoIBGE.ToString().Substring(0, 2) Then
                        UFValida = True
                        Exit For
                    End If
                Next

                Return UFValida

            Catch ex As Exception
                Throw
            End Try

        End Function

#Region " IDisposable Support "
        ''' <summary>
        ''' Set by Dispose(disposing) the first time it runs.
        ''' </summary>
        Private disposedValue As Boolean        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The branch is empty, so disposing only sets the flag and no field is released.
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            ' Finalization is suppressed after Dispose(True) runs.
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Namespace
