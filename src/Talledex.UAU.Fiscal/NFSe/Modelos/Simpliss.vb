' Adapts the national NFS-e base class to one municipal provider. It supplies that provider's XSLT
' file, and the schema and namespace lists for creating an RPS lot and for cancelling. It signs
' each outgoing XML, and it checks and normalises every RPS in the first service request before
' sending. The validation methods change the note objects in TalledexServicos(0) in place, mostly
' by setting or clearing the paired *Specified flags. They collect problems as pending messages,
' and RetornaResultadoValidacao turns those into the result. The certificate must be prepared
' before signing and before the remote lookups in validation, because both use CertificadoDigital.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Estrutura.MensagensNFSe.MensagensServicosNFSe
Imports Talledex.UAU.Fiscal.NFSe.Talledex
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Enum
Imports Talledex.UAU.Fiscal.Validacoes

Namespace NFSe.Modelos
    ''' <summary>
    ''' Classe de Geração e envio de RPS do Simpliss
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Friend MustInherit Class Simpliss
        Inherits NfseNacional

        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        Public Sub New(ByVal SistemaEmHomologacao As Boolean, ByVal UrlWebService As String)
            ' The base constructor takes the URL first and the homologation flag second, which is
            ' the reverse of this constructor's order. The emission environment is always fixed to
            ' PROPRIO for this provider.
            MyBase.New(UrlWebService, SistemaEmHomologacao, TipoAmbienteEmissao.PROPRIO)
        End Sub

#Region "Métodos Privados"

        ''' <summary>
        ''' Supplies the municipality-specific XSLT resource to the base class in place of its
        ''' default.
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                Return SimplissArquivos.SimplissXSLT
            End Get
        End Property

        ''' <summary>
        ''' The leading digit of each entry is the code it represents. Entry 0 matches the value the
        ''' ISS base reduction check requires for RegimeEspecialTributacao.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Return New String() _
            {
                "0 - Nenhum",
                "1 - Ato Cooperado (Cooperativa)",
                "2 - Estimativa",
                "3 - Microempresa Municipal",
                "4 - Notário ou Registrador",
                "5 - Profissional Autônomo",
                "6 - Sociedade de Profissionais"
            }
        End Function

        ''' <summary>
        ''' The lot creation and cancel services get their own schema sets, and every other service
        ''' falls back to the base class. Cancelling mixes v1_00 event schemas with v1_01 simple
        ''' types and the signature schema. Each list here has the same length and order as the
        ''' namespace list for the same service in NameSpaceMunicipio: eight entries for
        ''' CriarLoteRPS and four for CancelarRPS.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Dim retorno As String()
            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    retorno = New String() {SimplissArquivos.DPS_v1_01, SimplissArquivos.evento_v1_01, SimplissArquivos.NFSe_v1_01, SimplissArquivos.pedRegEvento_v1_01, SimplissArquivos.tiposComplexos_v1_01, SimplissArquivos.tiposEventos_v1_01, SimplissArquivos.tiposSimples_v1_01, SimplissArquivos.xmldsig_core_schema_v1_01}
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    retorno = New String() {SimplissArquivos.pedRegEvento_v1_00, SimplissArquivos.tiposEventos_v1_00, SimplissArquivos.tiposSimples_v1_01, SimplissArquivos.xmldsig_core_schema_v1_01}
                Case Else
                    retorno = MyBase.ArquivoSchemaMunicipio(QualServico)
            End Select

            Return retorno
        End Function

        ''' <summary>
        ''' Returns one namespace per schema entry, in the same order as ArquivoSchemaMunicipio. In
        ''' both lists the XML digital signature namespace is last, just as the xmldsig schema is
        ''' last there.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Dim retorno As String()
            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    retorno = New String() {"http://www.sped.fazenda.gov.br/nfse", "http://www.sped.fazenda.gov.br/nfse", "http://www.sped.fazenda.gov.br/nfse", "http://www.sped.fazenda.gov.br/nfse", "http://www.sped.fazenda.gov.br/nfse", "http://www.sped.fazenda.gov.br/nfse", "http://www.sped.fazenda.gov.br/nfse", "http://www.w3.org/2000/09/xmldsig#"}
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    retorno = New String() {"http://www.sped.fazenda.gov.br/nfse", "http://www.sped.fazenda.gov.br/nfse", "http://www.sped.fazenda.gov.br/nfse", "http://www.w3.org/2000/09/xmldsig#"}
                Case Else
                    retorno = MyBase.NameSpaceMunicipio(QualServico)
            End Select

            Return retorno
        End Function

        ''' <summary>
        ''' Nothing is signed unless PreparaCertificadoDigital succeeds first; otherwise the result
        ''' is False at once. Each XML in ArquivoXMLDadosEnvio is then replaced by its signed
        ''' version.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Dim BibliotecaAssinador As XMLAssinador = New XMLAssinador
            Dim RetornoFuncao As Boolean = True

            If PreparaCertificadoDigital() Then
                For IndiceXML As Integer = 0 To ArquivoXMLDadosEnvio.Count - 1
                    Try
                        ' For lot creation the signature covers the DPS element, referenced
                        ' through the Id attribute of infDPS. For cancellation it covers
                        ' pedRegEvento through infPedReg. Any other service leaves the XML
                        ' untouched and still returns True.
                        Select Case QualServico
                            Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                                ArquivoXMLDadosEnvio(IndiceXML) = BibliotecaAssinador.AssinarElementoXMLRSASHA1(ArquivoXMLDadosEnvio(IndiceXML), CertificadoDigital, "DPS", "infDPS", "Id")
                            Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                                ArquivoXMLDadosEnvio(IndiceXML) = BibliotecaAssinador.AssinarElementoXMLRSASHA1(ArquivoXMLDadosEnvio(IndiceXML), CertificadoDigital, "pedRegEvento", "infPedReg", "Id")
                        End Select
                    Catch ex As Exception
                        ' A failure on one file records three pending lines and makes the result
                        ' False. The loop still goes on, so the remaining files are signed anyway.
                        MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                        MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                        MensagensServicos.MensagemPendenciaAdd(ex.Message)

                        RetornoFuncao = False
                    End Try
                Next
            Else
                RetornoFuncao = False
            End If

            Return RetornoFuncao
        End Function

        ''' <summary>
        ''' Lot-level problems go to MensagensServicos. Per-note problems go to a MensagensNFSe
        ''' built for each note, which is merged only when it has entries. Besides checking, this
        ''' method fills derived fields such as the environment, the DPS key and the tax flags. It
        ''' also clears flags so that some fields are left out of the sent data.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            Dim LobjNotaFiscal As New GerNotaFiscal()
            Dim mensagensNota As MensagensNFSe
            Dim codSituacaoTribPisCofinsDeduzir As String() = {"00", "08", "09"}
            Dim codSituacaoTribPisCofinsNaoDeduzir As String() = {"04", "06"}
            Dim gerConfig As New GerConfiguracoesUAU

            ' Only the first service request is checked. Its lot owner must have a CNPJ/CPF and an
            ' IBGE city code.
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(CGC_emp)

            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then _
                MensagensServicos.MensagemPendenciaAdd(CodIBGE_cid)

            ' Loads the certificate that the _clientService lookups further down receive as an
            ' argument.
            PreparaCertificadoDigital()

            For Each NotaFiscal As Talledex.NotaFiscal In TalledexServicos(0).EnviarLoteRPS.ListaRps
                mensagensNota = New MensagensNFSe(NotaFiscal.Empresa, NotaFiscal.CodigoControle, NotaFiscal.NumeroRPS)

                If NotaFiscal.RegimeEspecialTributacaoSpecified Then
                    ' The regime is normalised here, before the ISS base reduction check further
                    ' down compares it with 0.
                    NotaFiscal.RegimeEspecialTributacao = AjustaValorRegimeEspecialTributacao(NotaFiscal.RegimeEspecialTributacao)
                End If

                ' A missing total and a zero total are both reported the same way.
                If Not NotaFiscal.Valores.TotalServicosSpecified _
                    OrElse NotaFiscal.Valores.TotalServicos = 0 Then _
                    mensagensNota.MensagemPendenciaAdd(ValTotServ_nfts)

                ' Tipo must be 1, 2 or 3, and Status must be 0 or 1.
                If Not NotaFiscal.TipoSpecified _
                    OrElse NotaFiscal.Tipo < 1 _
                    OrElse NotaFiscal.Tipo > 3 Then _
                    mensagensNota.MensagemPendenciaAdd(Tipo_nf)

                If Not NotaFiscal.StatusSpecified _
                    OrElse NotaFiscal.Status < 0 _
                    OrElse NotaFiscal.Status > 1 Then _
                    mensagensNota.MensagemPendenciaAdd(Status_nf)

                ' The series must be 1 to 5 characters, because it is also part of the DPS key
                ' built below.
                If (Not NotaFiscal.SerieSpecified OrElse NotaFiscal.Serie.Length < 1) _
                    OrElse NotaFiscal.Serie.Length > 5 Then
                    mensagensNota.MensagemPendenciaAdd(Serie_nf)
                    mensagensNota.MensagemPendenciaAdd("A Série da RPS para o município " & NomeMunicipio & " deve ter de 1 a 5 caracteres.")
                End If

                If Not NotaFiscal.DataEmissaoSpecified Then _
                    mensagensNota.MensagemPendenciaAdd(DataEmis_nf)

                If Not NotaFiscal.PrestadorServicos.CNPJCPFSpecified Then _
                    mensagensNota.MensagemPendenciaAdd(Prestador_CNPJ_NfEnd)

                ' The NBS code must be exactly 9 characters long.
                If Not NotaFiscal.CodNBSSpecified OrElse NotaFiscal.CodNBS.Length <> 9 Then _
                    mensagensNota.MensagemPendenciaAdd(CodigoNbs_nf)

                ' The inscription type is shifted by one before the federal tax decision. For
                ' example, TipoInsc 1 becomes 2, the same shift used in the CNC check below.
                If DeveEnviarTributacaoFederal(CByte(NotaFiscal.PrestadorServicos.TipoInsc + 1), NotaFiscal.TipoOptanteSimplesNacional) Then
                    If (Not NotaFiscal.Valores.SituacaoTributariaPISCOFINSSpecified) Then
                        mensagensNota.MensagemPendenciaAdd("A situação tributária do PIS e COFINS é inválida. Verifique o primeiro item da nota.")
                    Else
                        ' For situation codes 00, 08 and 09, the base and the retention type are
                        ' dropped (the Else branch). For other codes, a missing PIS/COFINS base is
                        ' taken from BaseCalculo when 0 < BaseCalculo <= TotalServicos. With total
                        ' 1000, a base of 800 is copied, while 1200 or 0 is not and leads to the
                        ' pending message below.
                        If Not codSituacaoTribPisCofinsDeduzir.Contains(NotaFiscal.Valores.SituacaoTributariaPISCOFINS) Then
                            If (Not NotaFiscal.Valores.ValorBasePISCOFINSSpecified AndAlso NotaFiscal.Valores.BaseCalculo > 0 AndAlso NotaFiscal.Valores.BaseCalculo <= NotaFiscal.Valores.TotalServicos) Then
                                NotaFiscal.Valores.ValorBasePISCOFINS = NotaFiscal.Valores.BaseCalculo
                                NotaFiscal.Valores.ValorBasePISCOFINSSpecified = True
                            End If
                            If (Not NotaFiscal.Valores.ValorBasePISCOFINSSpecified) Then
                                mensagensNota.MensagemPendenciaAdd("O valor da base de cálculo dos tributos federais é inválido.")
                            End If

                            ' PIS and COFINS retention must be set together. Either one alone adds
                            ' a pending message.
                            If NotaFiscal.Valores.DeduzirPIS And Not NotaFiscal.Valores.DeduzirCOFINS Then
                                mensagensNota.MensagemPendenciaAdd("Se o valor do PIS for retido o valor do COFINS também deverá ser retido.")
                            End If

                            If NotaFiscal.Valores.DeduzirCOFINS And Not NotaFiscal.Valores.DeduzirPIS Then
                                mensagensNota.MensagemPendenciaAdd("Se o valor do COFINS for retido o valor do PIS também deverá ser retido.")
                            End If

                            ' The retention type is computed only for codes outside 00, 08 and 09,
                            ' and it is marked as present.
                            NotaFiscal.Valores.TipoRetencaoPISCOFINS = RetornaTipoRetencaoPisCofins(NotaFiscal.Valores.DeduzirPIS, NotaFiscal.Valores.DeduzirCOFINS, NotaFiscal.Valores.DeduzirCSSL)
                            NotaFiscal.Valores.TipoRetencaoPISCOFINSSpecified = True
                        Else
                            NotaFiscal.Valores.ValorBasePISCOFINSSpecified = False
                            NotaFiscal.Valores.TipoRetencaoPISCOFINSSpecified = False
                        End If

                        ' These checks run only when a base exists. A retained tax needs a rate
                        ' from 0 to 100 and a value. A tax that is not retained is sent with an
                        ' explicit zero rate and zero value.
                        If NotaFiscal.Valores.ValorBasePISCOFINSSpecified Then
                            If NotaFiscal.Valores.DeduzirPIS Then
                                If Not NotaFiscal.Valores.ValorAliquotaPISSpecified OrElse NotaFiscal.Valores.ValorAliquotaPIS < 0 Or NotaFiscal.Valores.ValorAliquotaPIS > 100 Then
                                    mensagensNota.MensagemPendenciaAdd(PorcPIS_nfts)
                                ElseIf Not NotaFiscal.Valores.ValorPisSpecified Then
                                    mensagensNota.MensagemPendenciaAdd(ValPIS_nfts)
                                End If
                            Else
                                NotaFiscal.Valores.ValorAliquotaPIS = 0
                                NotaFiscal.Valores.ValorAliquotaPISSpecified = True
                                NotaFiscal.Valores.ValorPis = 0
                                NotaFiscal.Valores.ValorPisSpecified = True
                            End If

                            If NotaFiscal.Valores.DeduzirCOFINS Then
                                If Not NotaFiscal.Valores.ValorAliquotaCOFINSSpecified OrElse NotaFiscal.Valores.ValorAliquotaCOFINS < 0 Or NotaFiscal.Valores.ValorAliquotaCOFINS > 100 Then
                                    mensagensNota.MensagemPendenciaAdd(PorcCOFINS_nfts)
                                ElseIf Not NotaFiscal.Valores.ValorCofinsSpecified Then
                                    mensagensNota.MensagemPendenciaAdd(ValCOFINS_nfts)
                                End If
                            Else
                                NotaFiscal.Valores.ValorAliquotaCOFINS = 0
                                NotaFiscal.Valores.ValorAliquotaCOFINSSpecified = True
                                NotaFiscal.Valores.ValorCofins = 0
                                NotaFiscal.Valores.ValorCofinsSpecified = True
                            End If

                            ' For situation codes 04 and 06, PIS and COFINS rates and values are
                            ' forced to zero after the checks above, whatever the retention flags
                            ' say. Messages already added above remain.
                            If codSituacaoTribPisCofinsNaoDeduzir.Contains(NotaFiscal.Valores.SituacaoTributariaPISCOFINS) Then
                                NotaFiscal.Valores.ValorAliquotaPIS = 0
                                NotaFiscal.Valores.ValorPis = 0

                                NotaFiscal.Valores.ValorAliquotaPISSpecified = True
                                NotaFiscal.Valores.ValorPisSpecified = True

                                NotaFiscal.Valores.ValorAliquotaCOFINS = 0
                                NotaFiscal.Valores.ValorCofins = 0

                                NotaFiscal.Valores.ValorAliquotaCOFINSSpecified = True
                                NotaFiscal.Valores.ValorCofinsSpecified = True
                            End If
                        End If

                        ' For INSS, IRRF and CSLL the same rule applies. A retained tax with no
                        ' value is a pending item, and a retained value of exactly zero is dropped
                        ' from the sent data.
                        If NotaFiscal.Valores.DeduzirINSS Then
                            If Not NotaFiscal.Valores.ValorInssSpecified Then
                                mensagensNota.MensagemPendenciaAdd(ValINSS_nfts)
                            ElseIf NotaFiscal.Valores.ValorInss = 0 Then
                                NotaFiscal.Valores.ValorInssSpecified = False
                            End If
                        End If

                        If NotaFiscal.Valores.DeduzirIRRF Then
                            If Not NotaFiscal.Valores.ValorIrSpecified Then
                                mensagensNota.MensagemPendenciaAdd(ValIRRF_nfts)
                            ElseIf NotaFiscal.Valores.ValorIr = 0 Then
                                NotaFiscal.Valores.ValorIrSpecified = False
                            End If
                        End If

                        If NotaFiscal.Valores.DeduzirCSSL Then
                            If Not NotaFiscal.Valores.ValorCsllSpecified Then
                                mensagensNota.MensagemPendenciaAdd(ValCSSL_nfts)
                            ElseIf NotaFiscal.Valores.ValorCsll = 0 Then
                                NotaFiscal.Valores.ValorCsllSpecified = False
                            End If
                        End If
                    End If
                End If

                ' Validação da RNFS-E-1174
                If NotaFiscal.Valores.ValorDeducaoBaseISSSpecified Then
                    ' An ISS base deduction is rejected for any other nature of operation, and for
                    ' any special regime other than 0. It is also rejected for Simples Nacional
                    ' option 2. Each rule applies only when its field is present.
                    If NotaFiscal.NaturezaOperacaoSpecified AndAlso
                        NotaFiscal.NaturezaOperacao <> TipoNaturezaOperacao.OperacaoTributavel Then

                        mensagensNota.MensagemPendenciaAdd("Só é permitido o envio de redução de base de ISS para natureza da operação 1 - Operação tributável.")

                    End If

                    If NotaFiscal.RegimeEspecialTributacaoSpecified AndAlso
                        NotaFiscal.RegimeEspecialTributacao <> 0 Then

                        mensagensNota.MensagemPendenciaAdd("Só é permitido o envio de redução de base de ISS para regime especial de tributação 0 - Nenhum.")

                    End If

                    If NotaFiscal.TipoOptanteSimplesNacionalSpecified AndAlso
                        NotaFiscal.TipoOptanteSimplesNacional = 2 Then

                        mensagensNota.MensagemPendenciaAdd("Não é permitido o envio de redução de base de ISS para Optante do Simples Nacional igual a 2 - Optante MEI.")

                    End If
                End If

                ' The provider's IBGE code is also used below for the DPS key and the CNC lookup.
                If Not NotaFiscal.PrestadorServicos.Endereco.CodigoIBGESpecified Then _
                    mensagensNota.MensagemPendenciaAdd(Prestador_CodIBGE_NfEnd)

                If Not NotaFiscal.CodigoIBGEServicoSpecified Then _
                    mensagensNota.MensagemPendenciaAdd(Servico_CodIBGE_cid)

                ' The customer's street number is required only when an address is present. A
                ' blank or whitespace number counts as missing.
                If NotaFiscal.TomadorServicos.EnderecoSpecified Then
                    If Not NotaFiscal.TomadorServicos.Endereco.NumeroSpecified OrElse
                       String.IsNullOrWhiteSpace(NotaFiscal.TomadorServicos.Endereco.Numero) Then

                        mensagensNota.MensagemPendenciaAdd(Tomador_NumEnd_NfEnd)

                    End If
                End If

                ' Every note gets the homologation or production environment, according to
                ' EmHomologacaoValue.
                NotaFiscal.AmbienteTransmissao = If(EmHomologacaoValue, AmbienteTransmissao.Ambiente_Homologacao, AmbienteTransmissao.Ambiente_Producao)
                NotaFiscal.AmbienteTransmissaoSpecified = True

                ' Gerar chaves de identificação da DPS
                NotaFiscal.ChaveDPSNfseNacional = MontaChaveDPS(NotaFiscal.PrestadorServicos.Endereco.CodigoIBGE,
                                                                If(NotaFiscal.PrestadorServicos.TipoInsc = TipoInscricao.Cnpj, 1, 2),
                                                                NotaFiscal.PrestadorServicos.CNPJCPF,
                                                                NotaFiscal.Serie,
                                                                NotaFiscal.NumeroRPS)
                ' The key above combines the provider's IBGE code, 1 for CNPJ or 2 otherwise, the
                ' CNPJ/CPF, the series and the RPS number. For this reason the series and the IBGE
                ' code are checked earlier.
                NotaFiscal.ChaveDPSNfseNacionalSpecified = True

                ' The remote lookup uses the service municipality, the national tax code, the
                ' emission date and the certificate. When it answers True, the municipal tax code
                ' is kept only if it is not empty. When it answers False, the code is always
                ' dropped.
                NotaFiscal.MunicipioGerouDesdobroNacional = _clientService.MunicipioGerouDesdobro(NotaFiscal.CodigoIBGEServico,
                                                                                                  NotaFiscal.CodTributacaoNacional,
                                                                                                  NotaFiscal.DataEmissao,
                                                                                                  CertificadoDigital)
                NotaFiscal.MunicipioGerouDesdobroNacionalSpecified = True

                If NotaFiscal.MunicipioGerouDesdobroNacional Then
                    NotaFiscal.CodTributacaoMunicipioSpecified = Not String.IsNullOrEmpty(If(NotaFiscal.CodTributacaoMunicipio, ""))
                Else
                    NotaFiscal.CodTributacaoMunicipioSpecified = False
                End If

                ' For the shifted inscription type 2, the municipal registration depends on the
                ' CNC lookup. If the municipality has no such registration, the field is dropped.
                ' Otherwise a missing registration is reported.
                If (NotaFiscal.PrestadorServicos.TipoInsc + 1) = 2 Then
                    If _clientService.MunicipioTemCadastroCNC(NotaFiscal.PrestadorServicos.Endereco.CodigoIBGE,
                                                               NotaFiscal.PrestadorServicos.CNPJCPF,
                                                               Nothing) = False Then
                        NotaFiscal.PrestadorServicos.InscrMunicSpecified = False
                    ElseIf Not NotaFiscal.PrestadorServicos.InscrMunicSpecified Then
                        mensagensNota.MensagemPendenciaAdd(Prestador_InscrMunic_NfEnd)
                    End If
                End If

                ' For services whose national code requires construction data, a CNO/CEI takes
                ' priority. Its mask is removed and the address and CIB fields are cleared.
                ' Without it, an address is used, which needs CEP, district and street, and the
                ' CIB and CEI fields are cleared. If neither is present, a pending message is
                ' added. For other services all three construction fields are cleared.
                If DadosObrasObrigatorio(NotaFiscal.CodTributacaoNacional) Then
                    If NotaFiscal.CEIObraSpecified Then
                        NotaFiscal.CEIObra = RemoverMascaraCNO(NotaFiscal.CEIObra)

                        NotaFiscal.EnderecoObraSpecified = False
                        NotaFiscal.CodCIBImovelSpecified = False
                    ElseIf NotaFiscal.EnderecoObraSpecified Then
                        If Not NotaFiscal.EnderecoObra.CEPSpecified Then
                            mensagensNota.MensagemPendenciaAdd(Obra_CEP_Obr)
                        End If
                        If Not NotaFiscal.EnderecoObra.BairroSpecified Then
                            mensagensNota.MensagemPendenciaAdd(Obra_Bairro_Obr)
                        End If
                        If Not NotaFiscal.EnderecoObra.EnderecoSpecified Then
                            mensagensNota.MensagemPendenciaAdd(Obra_Endereco_Obr)
                        End If

                        NotaFiscal.CodCIBImovelSpecified = False
                        NotaFiscal.CEIObraSpecified = False
                    Else
                        mensagensNota.MensagemPendenciaAdd("Dados da obra incompletos. Preencha pelo menos uma das opções:")
                        mensagensNota.MensagemPendenciaAdd(Obra_Endereco_Obr)
                        mensagensNota.MensagemPendenciaAdd(CEIObra_nfse)
                    End If
                Else
                    NotaFiscal.EnderecoObraSpecified = False
                    NotaFiscal.CEIObraSpecified = False
                    NotaFiscal.CodCIBImovelSpecified = False
                End If

                ' -------------------------------------------------
                ' ATENÇÃO - ÚLTIMA VALIDAÇÃO DO MÉTODO - SEMPRE MANTER POR ÚLTIMO
                ' -------------------------------------------------
                'Ajuste para não enviar tag de valor ISS caso o município tenha convênio com o NFSe Nacional
                If Not NotaFiscal.CodigoIBGEServicoSpecified Then
                    mensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                Else
                    ' This step must come after the desdobro handling, because it can override
                    ' that choice. If the municipality has the national agreement, the ISS rate is
                    ' omitted. If not, the rate is sent and the municipal tax code is always
                    ' dropped.
                    If _clientService.MunicipioTemConvenioNacional(NotaFiscal.CodigoIBGEServico, Me.CertificadoDigital) Then
                        NotaFiscal.Valores.ValorAliquotaISSSpecified = False
                    Else
                        NotaFiscal.Valores.ValorAliquotaISSSpecified = True
                        NotaFiscal.CodTributacaoMunicipioSpecified = False
                    End If
                End If


                ' -------------------------------------------------
                ' ATENÇÃO - ÚLTIMA VALIDAÇÃO DO MÉTODO - SEMPRE MANTER POR ÚLTIMO
                ' -------------------------------------------------
                'Ajuste para enviar tag de valores da reforma caso seja necessário
                'CT-46213
                NotaFiscal.IbsCbsSpecified = gerConfig.ConsultarConfigGerais("ConfGeral", "WEnviarValoresCBSIBSNFeNFSe", "NAO").Equals("SIM", StringComparison.OrdinalIgnoreCase)

                ' -------------------------------------------------
                ' SEMPRE MANTER AS VALIDAÇÕES DA REFORMA POR ÚLTIMO
                ' -------------------------------------------------
                ' Reforma tributária
                If NotaFiscal.IbsCbsSpecified Then
                    ' The flag set just above comes from a general setting that defaults to "NAO".
                    ' Only "SIM", in any letter case, turns it on, and it is read again for each
                    ' note. When it is on, the operation indicator and the classification code
                    ' must have 6 characters, and the situation code must have 3.
                    If Not NotaFiscal.IbsCbs.indOperacaoSpecified OrElse (NotaFiscal.IbsCbs.indOperacao.Length <> 6) Then
                        mensagensNota.MensagemPendenciaAdd(CodigoTiop_nfse)
                    End If

                    If Not NotaFiscal.IbsCbs.indConsumoFinalSpecified Then
                        mensagensNota.MensagemPendenciaAdd(ConsumidorFinal_nf)
                    End If

                    If Not NotaFiscal.IbsCbs.codClassTribSpecified OrElse (NotaFiscal.IbsCbs.codClassTrib.Length <> 6) Then
                        mensagensNota.MensagemPendenciaAdd(ClassTribCBS_nfse)
                    End If

                    If Not NotaFiscal.IbsCbs.codSituacaoTribSpecified OrElse (NotaFiscal.IbsCbs.codSituacaoTrib.Length <> 3) Then
                        mensagensNota.MensagemPendenciaAdd(STCBS_nfse)
                    End If

                    'CT-78613
                    If NotaFiscal.IbsCbs.TipoOperacaoSpecified AndAlso NotaFiscal.IbsCbs.TipoOperacao <= 0 Then
                        ' An operation type of zero or less is kept as a value but left out of the
                        ' sent data.
                        NotaFiscal.IbsCbs.TipoOperacaoSpecified = False
                    End If
                End If

                ' Only notes with at least one problem are merged into the overall pending list.
                If mensagensNota.QuantidadePendencia > 0 Then
                    AdicionaMensagensPendencias(mensagensNota)
                End If
            Next

            ' The result reflects everything collected for the lot and for each note.
            Return RetornaResultadoValidacao()
        End Function

        ''' <summary>
        ''' Cancellation uses the Consultas part of the first service request. Like lot validation,
        ''' this method both checks the request and fills in the fields needed for the cancel event.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            Dim Validacoes As New ValidacoesNotaFiscal
            Dim resultado As ResultadoExecucao

            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then _
                MensagensServicos.MensagemPendenciaAdd(CGC_emp)

            If Not TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then _
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")

            TalledexServicos(0).Consultas.Rps.AmbienteTransmissao = If(EmHomologacaoValue, AmbienteTransmissao.Ambiente_Homologacao, AmbienteTransmissao.Ambiente_Producao)
            TalledexServicos(0).Consultas.Rps.AmbienteTransmissaoSpecified = True

            If Not TalledexServicos(0).Consultas.Rps.ChaveNFSeSpecified Then
                MensagensServicos.MensagemPendenciaAdd(ChaveNFSe_nfse)
            Else
                ' The NFS-e key is checked only when present. A failed check adds the validator's
                ' own message.
                resultado = Validacoes.ValidarChaveNFSeNacional(TalledexServicos(0).Consultas.Rps.ChaveNFSe, 2)

                If Not resultado.Sucesso Then
                    MensagensServicos.MensagemPendenciaAdd(resultado.Mensagem)
                End If
            End If

            ' The event key is derived from the NFS-e key and the fixed event code passed here.
            ' The result is wrapped in an interpolated string before it is stored.
            TalledexServicos(0).Consultas.Rps.ChaveCancelamentoDPS = $"{MontaChaveEventoDPS(TalledexServicos(0).Consultas.Rps.ChaveNFSe, "101101")}"
            TalledexServicos(0).Consultas.Rps.ChaveCancelamentoDPSSpecified = True

            ' The text description is derived from the reason code and always marked as present.
            TalledexServicos(0).Consultas.DescricaoMotivoCancelamento = RetornarDescricaoMotivoCancelamento(TalledexServicos(0).Consultas.MotivoCancelamento)
            TalledexServicos(0).Consultas.DescricaoMotivoCancelamentoSpecified = True

            ' The event timestamp is set one minute before the current local time. It is formatted
            ' as yyyy-MM-ddTHH:mm:ss followed by the UTC offset, such as -03:00.
            TalledexServicos(0).Consultas.Rps.DataEmissao = DateTimeOffset.Now.AddMinutes(-1).ToString("yyyy-MM-ddTHH:mm:sszzz")
            TalledexServicos(0).Consultas.Rps.DataEmissaoSpecified = True

            Return RetornaResultadoValidacao()
        End Function

        ''' <summary>
        ''' Only the PIS and COFINS flags affect the result: 1 when both are retained, otherwise 2.
        ''' For example, (True, True, False) gives 1 and (True, False, True) gives 2.
        ''' </summary>
        Protected Overrides Function RetornaTipoRetencaoPisCofins(deduzirPis As Boolean, deduzirCofins As Boolean, deduzirCsll As Boolean) As Byte
            Dim tipoRetencao As Byte = 0

            If deduzirPis And deduzirCofins Then
                tipoRetencao = 1
            Else
                tipoRetencao = 2
            End If

            Return tipoRetencao
        End Function
#End Region

    End Class
End Namespace
