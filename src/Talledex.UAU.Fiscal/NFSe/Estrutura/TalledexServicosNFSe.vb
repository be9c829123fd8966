' Abstract base for per-municipality service-invoice (NFS-e) integrations. It declares the request
' and reply operations each municipality class must supply, and it shares helpers with them. One
' helper loads and caches the signing certificate. Another validates outgoing XML against the
' municipality's schemas. A third writes a municipality's reply into the stored note records
' inside one database transaction, optionally e-mailing the service taker first. Problems are
' mostly reported as pending messages on MensagensServicos and progress through EventosNFSe, not
' as exceptions; only AtualizarDadosRps rolls back and rethrows. MensagensServicos has no
' initialiser, so it must be assigned before any helper runs.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.NFSe.Talledex
Imports Talledex.UAU.Comp.Utilitarios.Web
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Fiscal.Utilitarios
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports System.Text
Imports Talledex.UAU.Helpers.Extensoes
Imports System.Net.Mail
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Interfaces.Infra.Criptografia
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Enum

Namespace NFSe.Estrutura
    ''' <summary>
    ''' Derived classes provide the municipality-specific parts: request building, signing, schema
    ''' locations, link building and the per-service checks. This class holds the state and the
    ''' shared flow those parts plug into.
    ''' </summary>
    Public MustInherit Class TalledexServicosNFSe
        Implements IServicoNFSe

        ''' <summary>
        ''' The interface operations are all abstract here. The Envio variants receive their
        ''' identifiers (lot number, company and note, date range or cancellation reason), while the
        ''' Retorno variants take no arguments.
        ''' </summary>
        Public MustOverride Function SituacaoLoteRpsRetorno() As Boolean Implements IServicoNFSe.SituacaoLoteRpsRetorno
        Public MustOverride Function ConsultarPeriodoRetorno() As Boolean Implements IServicoNFSe.ConsultarPeriodoRetorno
        Public MustOverride Function ConsultarLoteRpsRetorno() As Boolean Implements IServicoNFSe.ConsultarLoteRpsRetorno

        Public MustOverride Function EnviarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean Implements IServicoNFSe.EnviarLoteRpsEnvio
        Public MustOverride Function EnviarLoteRpsRetorno() As Boolean Implements IServicoNFSe.EnviarLoteRpsRetorno

        Public MustOverride Function SituacaoLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean Implements IServicoNFSe.SituacaoLoteRpsEnvio

        Public MustOverride Function ConsultarPeriodoEnvio(ByVal DataInicio As Date, ByVal DataFinal As Date) As Boolean Implements IServicoNFSe.ConsultarPeriodoEnvio

        Public MustOverride Function ConsultarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean Implements IServicoNFSe.ConsultarLoteRpsEnvio
        Public MustOverride Function ConsultarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean Implements IServicoNFSe.ConsultarRpsEnvio

        Public MustOverride Function ConsultarRpsRetorno() As Boolean Implements IServicoNFSe.ConsultarRpsRetorno

        Public MustOverride Function CancelarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal Motivo As String) As Boolean Implements IServicoNFSe.CancelarRpsEnvio
        Public MustOverride Function CancelarRpsRetorno() As Boolean Implements IServicoNFSe.CancelarRpsRetorno

        ''' <summary>
        ''' Name used in validation headers and in the e-mail text, so implementations should return
        ''' a readable municipality name.
        ''' </summary>
        Public MustOverride ReadOnly Property NomeMunicipio As String Implements IServicoNFSe.NomeMunicipio

        Public MustOverride Function LegislacaoRpsMunicipio() As String Implements IServicoNFSe.LegislacaoRpsMunicipio
        Public MustOverride Function FaixaCepFinalMunicipio() As String() Implements IServicoNFSe.FaixaCepFinalMunicipio
        Public MustOverride Function FaixaCepInicialMunicipio() As String() Implements IServicoNFSe.FaixaCepInicialMunicipio
        Public MustOverride Function NaturezaOperacao() As String() Implements IServicoNFSe.NaturezaOperacao
        Public MustOverride Function RegimeTributacao() As String() Implements IServicoNFSe.RegimeTributacao

        ''' <summary>
        ''' Step totals kept for derived classes. TotalExecucoes is the value
        ''' PreparaCertificadoDigital reports with each progress event, so a derived class should
        ''' set it before calling that helper.
        ''' </summary>
        Protected Const TotalExecucoesEnvioLote As Integer = 11
        Protected Const TotalExecucoesSituacaoLote As Integer = 10
        Protected Const TotalExecucoesConsultaLote As Integer = 10
        Protected Const TotalExecucoesConsultaRps As Integer = 10
        Protected Const TotalExecucoesConsultaPeriodo As Integer = 10
        Protected Const TotalExecucoesCancelarRps As Integer = 11

        Private ArquivoXMLDadosEnvioValue As List(Of String)
        Private ArquivoXMLDadosRetornoValue As Generic.List(Of String)
        ''' <summary>
        ''' Created with the instance and exposed read-only through EventosNFSe, so callers
        ''' subscribe to one fixed events object.
        ''' </summary>
        Private EventosNFSeValue As New Eventos.NFTalledexEventos
        Private TalledexServicosValue As ServicosNFSeTalledex
        Protected EmHomologacaoValue As Boolean
        Protected TotalExecucoes As Integer
        ''' <summary>
        ''' Cached between calls; PreparaCertificadoDigital loads it once and later calls reuse it
        ''' while the named certificate is still connected.
        ''' </summary>
        Protected Property CertificadoDigital As X509Certificate2

        Public Sub New()
        End Sub

#Region "Propriedades"
        Public ReadOnly Property EventosNFSe As Eventos.NFTalledexEventos Implements IServicoNFSe.EventosNFSe
            Get
                Return EventosNFSeValue
            End Get
        End Property

        ''' <summary>
        ''' These lists start empty, so loops over them run zero times instead of failing, unless a
        ''' caller assigns Nothing.
        ''' </summary>
        Public Property ArquivoXMLDadosEnvio As New List(Of String) Implements IServicoNFSe.ArquivoXMLDadosEnvio
        Public Property ArquivoXMLDadosRetorno As New List(Of String) Implements IServicoNFSe.ArquivoXMLDadosRetorno
        Public Property ArquivoXMLTalledex As New List(Of String)
        ''' <summary>
        ''' MontaMenssagensErroRetorno reads only the first entry of this list.
        ''' </summary>
        Public Property TalledexServicos As New List(Of ServicosNFSeTalledex) Implements IServicoNFSe.TalledexServicos
        Public Property MensagensServicos As MensagensNFSe Implements IServicoNFSe.MensagensServicos
        Public Property NomeCertificadoX509 As String Implements IServicoNFSe.NomeCertificadoX509
        Public Property NumeroPINCertificadoX509 As String Implements IServicoNFSe.NumeroPINCertificadoX509
        Public Property ServicoWebService As IWebServerNFSe Implements IServicoNFSe.ServicoWebService
        Public Property Usuario As String Implements IServicoNFSe.Usuario
        Public Property EmpresaEscr_nf As Integer Implements IServicoNFSe.EmpresaEscr_nf
        Public Property MunicipioIBGE As CodigoMunicipioIBGE Implements IServicoNFSe.MunicipioIBGE
        Public Property LoginServico As String Implements IServicoNFSe.LoginServico
        Public Property SenhaServico As String Implements IServicoNFSe.SenhaServico
        Public Property EnviaEmailTomador As Boolean Implements IServicoNFSe.EnviaEmailTomador

#End Region

#Region "Campos utilizados no XML de Geral e Recepcão"
        ''' <summary>
        ''' Default extension for saved files; municipalities whose files are not XML override it.
        ''' </summary>
        Public Overridable ReadOnly Property ExtensaoArquivoSalvar As String Implements IServicoNFSe.ExtensaoArquivoSalvar
            Get
                Return ".xml"
            End Get
        End Property

#End Region

#Region "Campos específicos de cada cidade"
#Region "Campos utilizados no XML Municipal"
        ''' <summary>
        ''' Determina se o município utiliza Login e Senha de acesso para o serviço. 
        ''' </summary>
        Public Overridable ReadOnly Property MunicipioUsaLoginSenhaServico As Boolean Implements IServicoNFSe.MunicipioUsaLoginSenhaServico
            Get
                ' Default for municipalities without login/password access; those that need
                ' LoginServico and SenhaServico override it to return True.
                Return False
            End Get
        End Property

#End Region

#Region "Campos utilizados no XML de Geral e Recepcão"
        ''' <summary>
        ''' Default result is two single-quote characters; a municipality that needs its own
        ''' lot-ordering fields overrides it.
        ''' </summary>
        Public Overridable Function CamposEspecificosOrdemLote() As String Implements IServicoNFSe.CamposEspecificosOrdemLote
            Return "''"
        End Function

        ''' <summary>
        ''' Default False; overridden where the municipality assigns RPS numbering itself.
        ''' </summary>
        Public Overridable Function MunicipioPossuiNumeracaoRps() As Boolean Implements IServicoNFSe.MunicipioPossuiNumeracaoRps
            Return False
        End Function
#End Region
#End Region

        ''' <summary>
        ''' Returns False after recording a certificate pending message when no usable certificate
        ''' is available; any exception is caught and reported the same way with its text.
        ''' </summary>
        Protected Function PreparaCertificadoDigital() As Boolean

            Dim X509Certificado As New X509Certificados

            Try
                EventosNFSe.onExecutarAcao("Preparando o certificado digital. Aguarde...", TotalExecucoes)
                ' A certificate cached from an earlier call is reused only while the named
                ' certificate still reports as connected.
                If CertificadoDigital IsNot Nothing AndAlso X509Certificado.CertificadoDigitalConectado(NomeCertificadoX509) Then
                    Return True
                End If

                ' This covers both a blank certificate name and a named certificate that is not
                ' connected. A cached certificate that has gone away also ends here and fails.
                If String.IsNullOrEmpty(NomeCertificadoX509) OrElse Not X509Certificado.CertificadoDigitalConectado(NomeCertificadoX509) Then
                    MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaCertificadoDigital)
                    Return False
                End If

                EventosNFSe.onExecutarAcao("Iniciando o certificado digital para a execução do serviço. Aguarde...", TotalExecucoes)

                ' After the checks above the cache is always empty at this point, so the
                ' certificate is loaded by name here.
                If CertificadoDigital Is Nothing Then
                    CertificadoDigital = X509Certificado.CertificadoDigital(NomeCertificadoX509)
                    ' Only version-3 certificates with a non-blank PIN are initialised with that
                    ' PIN. Because And evaluates both sides, the version is read even when the PIN
                    ' is blank.
                    If X509Certificado.CertificadoDigitalVersao(CertificadoDigital) = 3 And Not String.IsNullOrEmpty(NumeroPINCertificadoX509) Then
                        X509Certificado.InicializarCertificadoV3(NumeroPINCertificadoX509, CertificadoDigital)
                    End If
                End If

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaCertificadoDigital)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Names passed to the e-mail template as the site where the note can be checked.
        ''' </summary>
        Protected MustOverride ReadOnly Property ArquivoXSLTMunicipio As String
        Protected MustOverride ReadOnly Property NomeSiteVerificarNFSe As String
        ''' <summary>
        ''' Per-service pre-send checks that each municipality implements; the shared helpers here
        ''' do not call them.
        ''' </summary>
        Protected MustOverride Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
        Protected MustOverride Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
        Protected MustOverride Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
        Protected MustOverride Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
        Protected MustOverride Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
        Protected MustOverride Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
        Protected MustOverride Function AssinarArquivoEnvio(ByVal QualServico As ServicosNFSe) As Boolean

        ''' <summary>
        ''' Schema files and namespaces for the chosen service, fed straight into
        ''' ValidarArquivoEnvio for every outgoing file.
        ''' </summary>
        Protected MustOverride Function ArquivoSchemaMunicipio(ByVal QualServico As ServicosNFSe) As String()
        Protected MustOverride Function NameSpaceMunicipio(ByVal QualServico As ServicosNFSe) As String()
        Public MustOverride Function MunicipioPossuiServicoEmail() As Boolean Implements IServicoNFSe.MunicipioPossuiServicoEmail
        Public MustOverride Function MunicipioPossuiSistemaHomologacao() As Boolean Implements IServicoNFSe.MunicipioPossuiSistemaHomologacao
        Public MustOverride Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean Implements IServicoNFSe.MunicipioConsultaLoteComStatusNaoProcessado

        ''' <summary>
        ''' EnviarEmailTomador calls this with the default Email link mode; an empty result just
        ''' leaves the link line out of the note's observations.
        ''' </summary>
        Public MustOverride Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional ByVal TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String Implements IServicoNFSe.MontarLinkAcessoNFSe

        Public MustOverride Function CertificadoObrigatorio(ByVal QualServico As ServicosNFSe) As Boolean Implements IServicoNFSe.CertificadoObrigatorio

        ''' <summary>
        ''' Returns True for an empty file list. Otherwise it stops at the first file that fails, so
        ''' only that file's errors are reported, under one header naming the municipality.
        ''' </summary>
        Protected Overridable Function ValidarArquivoEnvio(ByVal QualServico As ServicosNFSe) As Boolean

            Dim ValidadorXML As New XMLValidador
            Dim PendenciasEnviadasValidadorLote As Boolean

            Try
                For Each Arquivo As String In ArquivoXMLDadosEnvio
                    ' The schema and namespace arrays are requested again for every file rather
                    ' than once per call.
                    If ValidadorXML.ValidarXML(Arquivo, ArquivoSchemaMunicipio(QualServico), NameSpaceMunicipio(QualServico)) = False Then

                        If PendenciasEnviadasValidadorLote = False Then
                            MensagensServicos.MensagemPendenciaAdd("O modelo da prefeitura " & NomeMunicipio & " retornou as seguintes pendências:")
                            PendenciasEnviadasValidadorLote = True
                        End If

                        For Each errors As String In ValidadorXML.Erros
                            MensagensServicos.MensagemPendenciaAdd(errors)
                        Next

                        Return False
                    End If
                Next
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaValidarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Converts the reply's errors into observations on the shared messages, keeping each
        ''' error's code, description and suggested correction together.
        ''' </summary>
        Protected Sub MontaMenssagensErroRetorno()
            ' Only the first entry of TalledexServicos is read. An empty list makes Item(0) throw
            ' ArgumentOutOfRangeException.
            For Each Erro As Mensagens In TalledexServicos.Item(0).Retorno.Erros
                MensagensServicos.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
            Next
        End Sub

        ''' <summary>
        ''' Applies one municipality reply to the matching stored note. It locates the note by the
        ''' company and RPS number, refuses an invoice number already used elsewhere, writes the
        ''' number, verification data and XML, and records the outcome as messages.
        ''' </summary>
        Protected Sub AtualizarDadosRps(ByVal Informacoes As DadosRetorno, ByVal AdionarMensagemSomenteParaRPS As Boolean, Optional ByVal ambienteEmissao As TipoAmbienteEmissao = TipoAmbienteEmissao.PROPRIO)

            Dim NF As New GerNotaFiscal
            Dim Transaction As DAL.TransactionMgr = Nothing
            Dim Resultado As New ResultadoExecucao
            Dim Mensagens As MensagensNFSe

            Try

                ' Lookup uses EmpresaEscr_nf together with the reply's RPS number and the chosen
                ' environment (own system by default).
                Dim NFSe As New NFSeNotaFiscal(EmpresaEscr_nf, Informacoes.NumeroRPS, ambienteEmissao)

                If NFSe.CarregouNotaFiscal Then

                    ' If the invoice number from the reply is already registered for another note,
                    ' the method exits before any transaction starts, so nothing is written.
                    If NF.ExisteNFCadastradaSaida(EmpresaEscr_nf, NFSe.Num_nf, NFSe.NfEletronica_nf, NFSe.Especie_nf, NFSe.Serie_nf, Informacoes.NumeroNF, NFSe.Tipo_nf, False, NFSe.AmbienteEmissao_nfse).Sucesso Then
                        MensagensServicos.MensagemPendenciaAdd("Já existe a NFS-e " & Informacoes.NumeroNF & " cadastrada no sistema UAU para outra RPS/DPS:")
                        MensagensServicos.MensagemPendenciaAdd("Empresa: " & NFSe.Empresa_nf)
                        MensagensServicos.MensagemPendenciaAdd("Empresa escrituração: " & NFSe.EmpresaEscr_nf)
                        MensagensServicos.MensagemPendenciaAdd("Contr. de NF: " & NFSe.Num_nf)
                        MensagensServicos.MensagemPendenciaAdd("Nº da nota: " & Informacoes.NumeroNF)
                        MensagensServicos.MensagemPendenciaAdd("Nº da RPS/DPS: " & NFSe.NumRPS_nf)
                        MensagensServicos.MensagemPendenciaAdd("Espécie: " & NFSe.Especie_nf)
                        MensagensServicos.MensagemPendenciaAdd("Série: " & NFSe.Serie_nf)
                        ' Tipo_nf is shown as a label: 0 gives "0 - Estadual", 1 gives "1 -
                        ' Municipal", and any other value, such as 2, gives "2 - Mista".
                        MensagensServicos.MensagemPendenciaAdd("Tipo: " & IIf(NFSe.Tipo_nf = 0, "0 - Estadual", IIf(NFSe.Tipo_nf = 1, "1 - Municipal", "2 - Mista")))
                        MensagensServicos.MensagemPendenciaAdd("NF. Eletrônica: " & IIf(NFSe.NfEletronica_nf = 0, "0 - Não", "1 - Sim"))
                        MensagensServicos.MensagemPendenciaAdd("A RPS/DPS " & Informacoes.NumeroRPS & " não será atualizada no UAU. Verifique a consistência dessa informação do sistema com a prefeitura.")
                        Exit Sub
                    End If

                    ' With True, the messages carry no note identification and are only saved on
                    ' the note. With False, they are tied to company, note and RPS and are also
                    ' copied into the shared messages.
                    If AdionarMensagemSomenteParaRPS Then
                        Mensagens = New MensagensNFSe
                    Else
                        Mensagens = New MensagensNFSe(NFSe.Empresa_nf, NFSe.Num_nf, Informacoes.NumeroRPS)
                    End If

                    Mensagens.MensagemObservacaoAdd("Novo número da NFS-e gerado para a RPS/DPS: " & Informacoes.NumeroNF)

                    ' When the reply carries a national key, that key is shown instead of the
                    ' verification code. It is normalised before both the message and the database
                    ' update use it.
                    If Informacoes.ChaveNFSeNacionalSpecified Then
                        Informacoes.ChaveNFSeNacional = NumberHelpers.ApenasNumeros(Informacoes.ChaveNFSeNacional)

                        Mensagens.MensagemObservacaoAdd("Chave nacional: " & Informacoes.ChaveNFSeNacional)
                    Else
                        Mensagens.MensagemObservacaoAdd("Código de Verificação: " & Informacoes.CodigoVerificacao)
                    End If

                    ' The transaction starts only after the lookup and duplicate check, so those
                    ' early exits need no rollback.
                    Transaction = DAL.TransactionMgr.ThreadTransactionMgr
                    Transaction.BeginTransaction()

                    ' Substitution handling runs only when both the substituted note's company and
                    ' number differ from -1.
                    If NFSe.NumNfSub_nfse <> -1 And NFSe.EmpresaNfSub_nfse <> -1 Then
                        Dim Obs As String

                        If Informacoes.NumeroNfSubstitutaSpecified Or Informacoes.NumeroNfSubstituidoraSpecified Then
                            Mensagens.MensagemObservacaoAdd("NFS-e Substituida: " & Informacoes.NumeroNfSubstituta)
                            Mensagens.MensagemObservacaoAdd("NFS-e Substituidora: " & Informacoes.NumeroNfSubstituidora)
                        End If
                        ' A line break is added only when an observation already exists. For
                        ' example, "abc" becomes "abc", a newline and then the substitution
                        ' sentence, while an empty observation yields just the sentence.
                        Obs = NFSe.Obs_nf & IIf(String.IsNullOrEmpty(NFSe.Obs_nf), "", vbNewLine)
                        Obs = Obs & "Esta NFS-e foi substituida pela NFS-e da empresa " & NFSe.Empresa_nf & ", empresa de escrituração " & NFSe.EmpresaEscr_nf & ", número de RPS/DPS " & NFSe.NumRPS_nf & " e número da nota " & Informacoes.NumeroNF & "."
                        ' The replaced note keeps its own number (empty string passed) and gets
                        ' the composed observation about its replacement.
                        NF.AlterarNotasFiscais(NFSe.EmpresaNfSub_nfse, NFSe.NumNfSub_nfse, "", 1, Obs, "-1")
                    End If
                    ' The current note receives the new invoice number. The next call stores the
                    ' verification code, national key and reply XML on its electronic-invoice
                    ' record.
                    NF.AlterarNotasFiscais(NFSe.Empresa_nf, NFSe.Num_nf, Informacoes.NumeroNF, -1, "", "-1")
                    NF.AlterarNotaFiscalServElet(NFSe.Empresa_nfse, NFSe.NumNf_nfse, -1, -1, Informacoes.CodigoVerificacao, "", "", "", "", Date.MinValue, -1, -1, Informacoes.ChaveNFSeNacional, Informacoes.ArquivoXml)

                    ' The e-mail runs before the reply message is saved, because it adds its
                    ' results to Mensagens by reference and those lines must be part of what is
                    ' stored. Errors inside its Try block are caught there, so they do not roll
                    ' back this update.
                    If EnviaEmailTomador Then
                        EnviarEmailTomador(NF.ConsultarNotaFiscal(NFSe.Empresa_nf, NFSe.Num_nf, -1), Mensagens)
                    End If

                    If AdionarMensagemSomenteParaRPS Then
                        NF.GravarMensagemRetornoPrefeitura(NFSe.Empresa_nf, NFSe.Num_nf, MensagensServicos.MensagemObservacaoSomenteCabecario & vbCrLf & Mensagens.MensagemObservacao, Usuario)
                        ' Only the RPS-only path asks for the lot's approved status to be
                        ' rechecked after this note changes.
                        NF.VerificarAtualizarSituacaoLoteAprovado(NFSe.Empresa_nf, NFSe.Num_nf)
                    Else
                        NF.GravarMensagemRetornoPrefeitura(NFSe.Empresa_nf, NFSe.Num_nf, MensagensServicos.MensagemObservacaoSomenteCabecario & vbCrLf & Mensagens.MensagemObservacao, Usuario)
                        MensagensServicos.MensagemObservacaoAdd(Mensagens.MensagemObservacao)
                    End If

                    Transaction.CommitTransaction()

                Else
                    ' No database work happens on this branch; the reply is reported as present at
                    ' the municipality but missing locally.
                    MensagensServicos.MensagemPendenciaAdd("Não foi localizado no sistema UAU nenhuma RPS/DPS com o número " & Informacoes.NumeroRPS & "para a empresa de escrituração " & EmpresaEscr_nf)
                    MensagensServicos.MensagemPendenciaAdd("Existe uma RPS/DPS com o número " & Informacoes.NumeroRPS & " e número da NFS-e " & Informacoes.NumeroNF & " da empresa de escrituração " & EmpresaEscr_nf & " na base de dados da prefeitura.")
                    MensagensServicos.MensagemPendenciaAdd("Essa RPS/DPS não foi localizado no sistema UAU.")
                End If

            Catch ex As Exception
                ' Transaction is still Nothing when the failure happened before BeginTransaction,
                ' for example while loading the note; then the exception is only rethrown.
                If Transaction IsNot Nothing Then
                    Transaction.RollbackTransaction()
                End If
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Created on first use by EnviarEmailTomador and reused for later e-mails from the same
        ''' instance.
        ''' </summary>
        Private criptografia As IUAUCriptografia

        ''' <summary>
        ''' Sends the taker an HTML e-mail about an issued note and records success lines on
        ''' MensagemNota. Every skip or failure goes to the shared pending messages instead and ends
        ''' the method without throwing.
        ''' </summary>
        Protected Sub EnviarEmailTomador(ByVal RecordSet As UAUADODB.Recordset, ByRef MensagemNota As MensagensNFSe)

            Dim NF As New GerNotaFiscal
            Dim Usuarios As New GerUsuarios
            Dim ConfiguracaoEmail As UAUADODB.Recordset
            Dim ConfiguracaoServidorSMTP As New EmailSmtpServidor
            Dim ConfiguracaoEmailMensagem As New EmailMensagem
            Dim EnviaEmail As New EnviarMail
            Dim LinkAcesso As String = ""
            Dim TextoEmail As New StringBuilder

            ' This creation sits outside the Try block, so a failure here propagates to the
            ' caller.
            If criptografia Is Nothing Then
                criptografia = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()
            End If

            Try

                If RecordSet.EOF Then
                    MensagensServicos.MensagemPendenciaAdd("Não foi enviado localizado os dados da NFSe para enviar o e-mail para o Tomador dos serviços.")
                    Exit Sub
                End If

                ' OrElse stops at a null field, so DBNull is never compared with an empty string.
                ' An empty NumNfAux_nf means the RPS has no invoice number yet.
                If IsDBNull(RecordSet.Fields("NumNfAux_nf").Value) OrElse RecordSet.Fields("NumNfAux_nf").Value = "" Then
                    MensagensServicos.MensagemPendenciaAdd("Não foi enviado o e-mail para a RPS " & RecordSet.Fields("NumRPS_nf").Value & ". Essa RPS ainda não é NFSe.")
                    Exit Sub
                End If

                If IsDBNull(RecordSet.Fields("Tomador_Email_pes").Value) OrElse RecordSet.Fields("Tomador_Email_pes").Value = "" Then
                    MensagensServicos.MensagemPendenciaAdd("Não foi enviado o e-mail da NFSe " & RecordSet.Fields("NumNfAux_nf").Value & ". O cliente dessa NFSe não possue e-mail cadastrado.")
                    Exit Sub
                End If

                ' SMTP settings come from the current Usuario; no row means e-mail is not
                ' configured for that user.
                ConfiguracaoEmail = Usuarios.CarregarInformacoesEnvioEmail(Usuario)

                If ConfiguracaoEmail.EOF Then
                    MensagensServicos.MensagemPendenciaAdd("Não foi possível carregar as informações de configuração do sistema para enviar emails.")
                    MensagensServicos.MensagemPendenciaAdd("A configuração de email do sistema pode ser cadastrada na configuração do usuário.")
                    MensagensServicos.MensagemPendenciaAdd("E as configurações do servidor de email pode ser cadastrada no Modulo Almoxarifado do UAU em Utilitarios - Configurações de email.")
                    Exit Sub
                End If

                LinkAcesso = MontarLinkAcessoNFSe(RecordSet)

                ' The template gets ten values in order: company description, formatted CNPJ,
                ' municipal registration, issue date, service total as currency in the current
                ' culture, invoice number, verification code, link, check site and municipality
                ' label. Appending an empty string turns null fields into text.
                TextoEmail.AppendFormat(NFSeArquivos.EmailEnvioNFSe,
                                        RecordSet.Fields("Desc_emp").Value,
                                       NFUtilitarios.Formatar(RecordSet.Fields("Prestador_CNPJ_NfEnd").Value, "##.###.###/####-##", False),
                                       RecordSet.Fields("Prestador_InscrMunic_NfEnd").Value & "",
                                       RecordSet.Fields("DataEmis_nf").Value & "",
                                       NFUtilitarios.ParaDecimal(RecordSet.Fields("ValTotServ_nfts").Value).ToString("C"),
                                       RecordSet.Fields("NumNfAux_nf").Value,
                                       RecordSet.Fields("CodVerificacao_nfse").Value & "",
                                       LinkAcesso, NomeSiteVerificarNFSe,
                                       "município " & NomeMunicipio)

                ' The sender address is the SMTP user name from the user's configuration.
                ConfiguracaoEmailMensagem.Remetente = ConfiguracaoEmail.Fields("UsuarioSMTP_UsrEmail").Value
                ConfiguracaoEmailMensagem.AddDestinatario(RecordSet.Fields("Tomador_Email_pes").Value)
                ConfiguracaoEmailMensagem.Assunto = "Nota Fiscal Eletrônica de Serviços"
                ConfiguracaoEmailMensagem.Conteudo = TextoEmail.ToString
                ConfiguracaoEmailMensagem.ConteudoEmHtml = True
                ConfiguracaoEmailMensagem.PrioridadeEmail = MailPriority.Normal

                ' The message is checked before the SMTP server is configured, so an invalid
                ' message never triggers password decryption.
                If Not ConfiguracaoEmailMensagem.EstaValida Then
                    MensagensServicos.MensagemPendenciaAdd("Não foi possivel enviar a mensagem de email para o Tomador " & RecordSet.Fields("Tomador_Email_pes").Value)
                    Exit Sub
                End If

                ConfiguracaoServidorSMTP.SmtpPorta = NFUtilitarios.ParaInteiro(ConfiguracaoEmail.Fields("PortaSMTP_ConfEm").Value)
                ' The stored SMTP password is decrypted with the DES helper before use; appending
                ' an empty string keeps a null result as text.
                ConfiguracaoServidorSMTP.SmtpSenha = criptografia.AlgorithmDes.DescriptografarSenhaSMTP(ConfiguracaoEmail.Fields("SenhaSMTP_UsrEmail").Value) & ""
                ConfiguracaoServidorSMTP.SmtpServidor = ConfiguracaoEmail.Fields("ServidorSmtp_UsrEmail").Value & ""
                ConfiguracaoServidorSMTP.SmtpUsaSSL = ConfiguracaoEmail.Fields("UsarSSL_confEm").Value
                ConfiguracaoServidorSMTP.SmtpUsuario = ConfiguracaoEmail.Fields("UsuarioSMTP_UsrEmail").Value & ""

                EnviaEmail.Inicializador(ConfiguracaoServidorSMTP, ConfiguracaoEmailMensagem)

                ' On success the note's messages get the recipient and, when one was built, the
                ' access link; on failure only the shared messages are touched.
                If EnviaEmail.EnviarEmail Then
                    MensagemNota.MensagemObservacaoAdd("Serviço de e-mail: Foi enviado o link de acesso da NFSe para o(s) e-mail(s):")
                    MensagemNota.MensagemObservacaoAdd(RecordSet.Fields("Tomador_Email_pes").Value)
                    If Not String.IsNullOrEmpty(LinkAcesso) Then MensagemNota.MensagemObservacaoAdd("Link de acesso da NFSe: " & LinkAcesso)
                Else
                    MensagensServicos.MensagemPendenciaAdd("Não foi possivel enviar a mensagem de email para o Tomador " & RecordSet.Fields("Tomador_Email_pes").Value)
                End If

            Catch ex As Exception
                ' Any exception is reduced to three pending lines with its text, so the caller's
                ' database update continues.
                MensagensServicos.MensagemPendenciaAdd("Ocorreu uma falha ao tentar enviar o e-mail para o cliente, verifique a configuração do servidor de e-mails.")
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o serviço retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
            End Try

        End Sub

    End Class

End Namespace
