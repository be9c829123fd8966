' Builds, sends and reads the web-service exchanges for three operations of one city's NFS-e
' service: sending a lot of RPS, querying a lot by protocol, and cancelling one note. For each
' operation, the *Envio method loads stored data into a ServicosNFSeTalledex entry, adds it to
' TalledexServicos and fills a WsGenererativa request object kept in a private field. The matching
' call method hands that object to the lazily created WebService proxy and keeps the reply in
' another field. The *Retorno method turns the reply into Erros or Informacoes entries and writes
' statuses and messages back through GerNotaFiscal. Call-step failures become pending messages and
' a False result; the lot *Envio methods and all *Retorno methods rethrow, while CancelarRpsEnvio
' reports its own failures. The remaining members answer base-class questions about this city:
' which services exist, which need a certificate, schema and XSLT resources, the lot ordering key
' and code lists.
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Comp.Utilitarios.Criptografia
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Enum
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.NFSe.Talledex

Namespace NFSe.Modelos
''' <summary>
''' Talks to the city's ws_nfe service. Each operation has an *Envio method that builds and keeps
''' the request, a call method that sends it, and a *Retorno method that reads the answer. They
''' share state through private fields and TalledexServicos.Item(0), so the three must run in that
''' order on one instance.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public MustInherit Class Generativa
    Inherits Estrutura.TalledexServicosNFSeVersao1
    Implements IWebServerNFSe

    Public Property URLProducao As String
    Public Property URLHomologacao As String

    ''' <summary>
    ''' Created on first use by the WebService property and reused for every later call on this
    ''' instance.
    ''' </summary>
    Private WebServiceValue As WsGenererativa.ws_nfe

    ''' <summary>
    ''' Set once by the constructor and read through UrlWebService, which the WebService property
    ''' copies onto the proxy before each call.
    ''' </summary>
    Private UrlWebServiceValue As String
    ''' <summary>
    ''' Request and reply objects shared between the steps of the lot send and the lot query. Each
    ''' request is filled by its *Envio method and read by the call method; each reply is filled by
    ''' the call method and read by the *Retorno method. They stay Nothing until those steps run, so
    ''' calling a later step first reaches a Nothing object.
    ''' </summary>
    Private ServicoEnvioLote As WsGenererativa.Sdt_ProcessarpsIn
    Private ServicoRetornoLote As WsGenererativa.Sdt_ProcessarpsOut
    Private ServicoConsultarLoteRpsEnvio As WsGenererativa.SDT_ConsultaProtocoloIn
    Private ServicoConsultarLoteRpsRetorno As WsGenererativa.SDT_ConsultaNotasProtocoloOut

    ''' <summary>
    ''' Filled by ConsultarLoteRpsEnvio from the queried RPS and its company; EmpresaEscrituracao is
    ''' later passed to BuscaNotaFiscalNumRpsMunicipio in ConsultarLoteRpsRetorno.
    ''' </summary>
    Private NumeroRps As String
    Private EmpresaEscrituracao As String
    ''' <summary>
    ''' The cancellation request is built by CancelarRpsEnvio, its reply is stored by CancelarRps,
    ''' and both are read back in CancelarRpsRetorno.
    ''' </summary>
    Private ServicoEnvioCancelarRps As WsGenererativa.Sdt_CancelaNFE
    Private ServicoCancelarRpsRetorno As WsGenererativa.Sdt_RetornoCancelaNFE

    ''' <summary>
    ''' Only stores the homologation flag and the service URL; no request is made until one of the
    ''' call methods runs.
    ''' </summary>
    Public Sub New(UrlWebService As String, NFSeHomologando As Boolean)
        EmHomologacaoValue = NFSeHomologando
        UrlWebServiceValue = UrlWebService
    End Sub

    ''' <summary>
    ''' True tells the base class that this city authenticates by login and password; LoginServico
    ''' and SenhaServico are copied into the Login part of each request built below.
    ''' </summary>
    Public Overrides ReadOnly Property MunicipioUsaLoginSenhaServico As Boolean
        Get
            Return True
        End Get
    End Property

#Region "Envio lote de RPS"
    ''' <summary>
    ''' Loads lot Num_nflt and stops unless it is the lowest pending lot. It then builds the
    ''' PROCESSARPS request in ServicoEnvioLote: one Reg20 record per RPS, Reg30 records for each
    ''' federal tax above zero, and a Reg90 trailer of totals. The serialized request is appended to
    ''' ArquivoXMLDadosEnvio. Returns False with pendencies raised when the lot is out of order or
    ''' fails validation, and rethrows any exception.
    ''' </summary>
    Public Overrides Function EnviarLoteRpsEnvio(Num_nflt As Integer) As Boolean
        Dim XML As New XMLSerializador(), Talledex As New ServicosNFSeTalledex(), GetNotaFiscal As New GerNotaFiscal

        Try
            ' Marks the entry as a CriarLoteRPS run; the same value selects the two-pass signing
            ' in AssinarArquivoEnvio.
            Talledex.ServicoExecutar = UAU.Fiscal.Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
            'Definindo o número total de execuções para o filtro visual
            TotalExecucoes = 11
            Dim ServicoEnviarLoteRPS As New Estrutura.ServicoLoteRps(Num_nflt, False)
            EventosNFSe.onExecutarAcao("Buscando as informações de envio do lote de RPS para o município " & NomeMunicipio, TotalExecucoes)
            Talledex.EnviarLoteRPSSpecified = True
            ' The LoteRps taken from ServicoLoteRps(Num_nflt, False) becomes the EnviarLoteRPS
            ' payload of the new entry, and every later step reads it from there.
            Talledex.EnviarLoteRPS = ServicoEnviarLoteRPS.LoteRps

            EventosNFSe.onExecutarAcao("Buscando as informações da empresa de envio do lote para o município " & NomeMunicipio, TotalExecucoes)
            Talledex.EnviarLoteRPS.PessoaLoteSpecified = True
            ' The escrituration company for EmpresaEscr_nf is attached before the checks below,
            ' which test its CodigoSpecified flag.
            Talledex.EnviarLoteRPS.PessoaLote = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr

            ' A lot with no RPS stops here with an exception, which the Catch rethrows to the
            ' caller. This also keeps ListaRps(0) below from being read on an empty list, as long
            ' as QuantidadeRPS matches the list.
            If Talledex.EnviarLoteRPS.QuantidadeRPS < 1 Then Throw New Exception("Não foi localizado nenhuma RPS para o lote informado, ou o lote não existe mais. Número de controle do lote " & Num_nflt & ".")

            ' Lots must go out in ascending number. If the number returned here is 7 and this lot
            ' is 9, then 9 > 7: two pendency messages name lot 7 and the method returns False
            ' without building a request. When this lot is itself the lowest, the comparison is
            ' false and processing continues.
            Dim VerificaMenorLote As Object = GetNotaFiscal.VerificaMenorLote(EmpresaEscr_nf, Talledex.EnviarLoteRPS.NumeroLote)
            If Talledex.EnviarLoteRPS.NumeroLote > VerificaMenorLote Then
                EventosNFSe.onPendenciasExecucao("Não foi possível enviar o Lote, Motivos: Existe um Lote com número menor para ser enviado ou Foi criada uma lista de Lotes para serem enviados devem ser enviados manualmente do menor para o maior")
                EventosNFSe.onPendenciasExecucao("O Lote " & VerificaMenorLote & " Deve ser enviado Primeiro!")
                Return False
            End If

            If Not Talledex.EnviarLoteRPS.PessoaLote.CodigoSpecified Then
                Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar a consulta da RPS.")
            End If

            'Se existe informação da empresa então pode inserir a mensagem com a informação da empresa.
            MensagensServicos = New Estrutura.MensagensNFSe(Talledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Num_nflt, Talledex.EnviarLoteRPS.NumeroLote)

            'Salva as informações da consulta
            TalledexServicos.Add(Talledex)

            'Função para verificar se existe a validação no sistema para verificação dos dados da NFSe
            EventosNFSe.onExecutarAcao("Fazendo a validação dos dados a ser enviado no lote de RPS para o município " & NomeMunicipio, TotalExecucoes)

            If Not VerificarInformacoesEnvioLoteMunicipio() Then
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                Return False
            End If

            'Função para a gerando a estrutura para gerar o arquivo para ser enviado
            EventosNFSe.onExecutarAcao("Criando o arquivo de envio do lote de RPS. Aguarde...", TotalExecucoes)
            ' The three objects are created fresh on every run, so a previous lot's request is
            ' never carried over.
            ServicoEnvioLote = New WsGenererativa.Sdt_ProcessarpsIn
            ServicoEnvioLote.Login = New WsGenererativa.Sdt_ProcessarpsInLogin
            ServicoEnvioLote.SDTRPS = New WsGenererativa.Sdt_ProcessarpsInSDTRPS

            ServicoEnvioLote.Login.CodigoUsuario = LoginServico
            ServicoEnvioLote.Login.CodigoContribuinte = SenhaServico
            ' Everything from here on, and EnviarLoteRpsRetorno, reads TalledexServicos.Item(0).
            ' The entry added above must therefore be the first one in the list for this run.
            Dim Lote = TalledexServicos.Item(0).EnviarLoteRPS.ListaRps
            ' Year and month come from the first RPS only, with "yyyy" giving four digits and "MM"
            ' a two-digit month. TipoTrib below is also taken from the first RPS, so every RPS in
            ' the lot is reported under those values.
            ServicoEnvioLote.SDTRPS.Ano = Format(TalledexServicos.Item(0).EnviarLoteRPS.ListaRps(0).DataEmissao, "yyyy")
            ServicoEnvioLote.SDTRPS.Mes = Format(TalledexServicos.Item(0).EnviarLoteRPS.ListaRps(0).DataEmissao, "MM")
            ' CPFCNPJ identifies the provider through the lot's escrituration company, not through
            ' each RPS.
            ServicoEnvioLote.SDTRPS.CPFCNPJ = TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.CNPJCPF
            ' The period bounds come from the lot's first and last RPS dates, written as
            ' "dd/MM/yyyy".
            ServicoEnvioLote.SDTRPS.DTIni = Format(TalledexServicos.Item(0).EnviarLoteRPS.DataPrimeiraRPS, "dd/MM/yyyy")
            ServicoEnvioLote.SDTRPS.DTFin = Format(TalledexServicos.Item(0).EnviarLoteRPS.DataUltimaRPS, "dd/MM/yyyy")
            ServicoEnvioLote.SDTRPS.TipoTrib = TalledexServicos.Item(0).EnviarLoteRPS.ListaRps(0).NaturezaOperacao
            ' AlqIssSN_IP is sent empty and Versao is fixed at "2.00" for every lot.
            ServicoEnvioLote.SDTRPS.AlqIssSN_IP = ""
            ServicoEnvioLote.SDTRPS.Versao = "2.00"
            ' Running totals for the Reg90 trailer, accumulated inside the loop.
            Dim ValorTotalIss As Double = 0
            Dim TotalReg30 As Integer = 0
            Dim SomaTributos As Double = 0
            Dim TotalISSRetido As Double = 0

            ' Reg20 is sized from QuantidadeRPS and filled by position through icont, so ListaRps
            ' must not hold more entries than QuantidadeRPS or the loop indexes past the array.
            ReDim ServicoEnvioLote.SDTRPS.Reg20(0 To TalledexServicos.Item(0).EnviarLoteRPS.QuantidadeRPS - 1)
            Dim icont As Integer = 0
            For Each NotaFiscal As NotaFiscal In TalledexServicos.Item(0).EnviarLoteRPS.ListaRps
                ServicoEnvioLote.SDTRPS.Reg20(icont) = New WsGenererativa.Sdt_ProcessarpsInSDTRPSReg20Item
                ServicoEnvioLote.SDTRPS.Reg20(icont).TipoNFS = "RPS"
                ServicoEnvioLote.SDTRPS.Reg20(icont).NumRps = NotaFiscal.NumRPSPrefeitura
                ServicoEnvioLote.SDTRPS.Reg20(icont).SerRps = NotaFiscal.Serie
                ServicoEnvioLote.SDTRPS.Reg20(icont).DtEmi = Format(NotaFiscal.DataEmissao, "dd/MM/yyyy")
                ' RetFonte is "SIM" only when some ISS was withheld; zero or negative
                ' ValorIssRetido gives "NAO".
                If NotaFiscal.Valores.ValorIssRetido > 0 Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).RetFonte = "SIM"
                Else
                    ServicoEnvioLote.SDTRPS.Reg20(icont).RetFonte = "NAO"
                End If

                ServicoEnvioLote.SDTRPS.Reg20(icont).CodSrv = NotaFiscal.CodServico
                ServicoEnvioLote.SDTRPS.Reg20(icont).DiscrSrv = NotaFiscal.DescricaoNota
                ' Amounts go out as text with two decimals via Format "0.00". Format follows the
                ' current culture, so the decimal separator depends on the machine's settings.
                ServicoEnvioLote.SDTRPS.Reg20(icont).VlNFS = Format(NotaFiscal.Valores.TotalServicos, "0.00")
                ServicoEnvioLote.SDTRPS.Reg20(icont).VlDed = Format(NotaFiscal.Valores.ValorDeducoes, "0.00")
                ' In Visual Basic "\\" is two literal backslash characters, since string literals
                ' have no escapes; the same value is sent for every RPS.
                ServicoEnvioLote.SDTRPS.Reg20(icont).DiscrDed = "\\"
                ServicoEnvioLote.SDTRPS.Reg20(icont).VlBasCalc = Format(NotaFiscal.Valores.BaseCalculo, "0.00")
                ServicoEnvioLote.SDTRPS.Reg20(icont).AlqIss = Format(NotaFiscal.Valores.ValorAliquotaISS, "0.00")
                ' Only one of VlIss and VlIssRet carries a value. For example, ValorIssRetido 25
                ' gives RetFonte "SIM", VlIss "0.00" and VlIssRet "25.00". A note with no
                ' withholding and ValorIss 12.5 gives VlIss "12.50" and VlIssRet "0.00".
                If ServicoEnvioLote.SDTRPS.Reg20(icont).RetFonte = "SIM" Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).VlIss = Format(0, "0.00")
                    ServicoEnvioLote.SDTRPS.Reg20(icont).VlIssRet = Format(NotaFiscal.Valores.ValorIssRetido, "0.00")
                Else
                    ServicoEnvioLote.SDTRPS.Reg20(icont).VlIss = Format(NotaFiscal.Valores.ValorIss, "0.00")
                    ServicoEnvioLote.SDTRPS.Reg20(icont).VlIssRet = Format(0, "0.00")

                End If

                ' The totals are built from the formatted strings converted back to Double, so
                ' they add the two-decimal values that were actually sent rather than the raw
                ' amounts.
                ValorTotalIss += ServicoEnvioLote.SDTRPS.Reg20(icont).VlIss
                TotalISSRetido += ServicoEnvioLote.SDTRPS.Reg20(icont).VlIssRet
                ' For a foreign taker, document, state and city are replaced by the fixed
                ' "EXTERIOR"/"EX" values and CepTom is left unset. Name, street, number and
                ' district below are still copied from the taker.
                If NotaFiscal.Extrangeiro Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).CpfCnpTom = "EXTERIOR"
                    ServicoEnvioLote.SDTRPS.Reg20(icont).SiglaUFTom = "EX"
                    ServicoEnvioLote.SDTRPS.Reg20(icont).MunTom = "EXTERIOR"
                Else
                    ServicoEnvioLote.SDTRPS.Reg20(icont).CpfCnpTom = NotaFiscal.TomadorServicos.CNPJCPF
                    ServicoEnvioLote.SDTRPS.Reg20(icont).MunTom = NotaFiscal.TomadorServicos.Endereco.NomeCidade
                    ServicoEnvioLote.SDTRPS.Reg20(icont).SiglaUFTom = NotaFiscal.TomadorServicos.Endereco.UF
                    ServicoEnvioLote.SDTRPS.Reg20(icont).CepTom = NotaFiscal.TomadorServicos.Endereco.CEP
                End If
                ServicoEnvioLote.SDTRPS.Reg20(icont).RazSocTom = NotaFiscal.TomadorServicos.Nome
                ServicoEnvioLote.SDTRPS.Reg20(icont).TipoLogtom = NotaFiscal.TomadorServicos.Endereco.TipoLogradouroEndereco
                ServicoEnvioLote.SDTRPS.Reg20(icont).LogTom = NotaFiscal.TomadorServicos.Endereco.xy



                ' An empty number becomes "S/N". In Visual Basic Nothing compares equal to "", so
                ' a missing number also gives "S/N".
                If NotaFiscal.TomadorServicos.Endereco.Numero <> "" Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).NumEndTom = NotaFiscal.TomadorServicos.Endereco.Numero
                Else
                    ServicoEnvioLote.SDTRPS.Reg20(icont).NumEndTom = "S/N"
                End If
                ServicoEnvioLote.SDTRPS.Reg20(icont).ComplEndTom = NotaFiscal.TomadorServicos.Endereco.Complemento
                ServicoEnvioLote.SDTRPS.Reg20(icont).BairroTom = NotaFiscal.TomadorServicos.Endereco.Bairro

                ServicoEnvioLote.SDTRPS.Reg20(icont).Telefone = NotaFiscal.TomadorServicos.Telefone
                ServicoEnvioLote.SDTRPS.Reg20(icont).InscricaoMunicipal = NotaFiscal.TomadorServicos.InscrMunic


                ' The LocPre service-location fields are filled from the provider's address on
                ' every RPS, with the same "S/N" rule for the number.
                ServicoEnvioLote.SDTRPS.Reg20(icont).TipoLogLocPre = NotaFiscal.PrestadorServicos.Endereco.TipoLogradouroEndereco
                ServicoEnvioLote.SDTRPS.Reg20(icont).LogLocPre = NotaFiscal.PrestadorServicos.Endereco.xy


                If NotaFiscal.PrestadorServicos.Endereco.Numero <> "" Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).NumEndLocPre = NotaFiscal.PrestadorServicos.Endereco.Numero
                Else
                    ServicoEnvioLote.SDTRPS.Reg20(icont).NumEndLocPre = "S/N"
                End If
                ServicoEnvioLote.SDTRPS.Reg20(icont).ComplEndLocPre = NotaFiscal.PrestadorServicos.Endereco.Complemento
                ServicoEnvioLote.SDTRPS.Reg20(icont).BairroLocPre = NotaFiscal.PrestadorServicos.Endereco.Bairro
                ServicoEnvioLote.SDTRPS.Reg20(icont).MunLocPre = NotaFiscal.PrestadorServicos.Endereco.NomeCidade
                ServicoEnvioLote.SDTRPS.Reg20(icont).SiglaUFLocpre = NotaFiscal.PrestadorServicos.Endereco.UF
                ServicoEnvioLote.SDTRPS.Reg20(icont).CepLocPre = NotaFiscal.PrestadorServicos.Endereco.CEP
                ServicoEnvioLote.SDTRPS.Reg20(icont).Email1 = NotaFiscal.PrestadorServicos.Email

                ' The first pass counts the federal taxes above zero so that Reg30 can be sized
                ' exactly. The second pass fills it in the same COFINS, CSLL, INSS, IR, PIS order.
                Dim TotalTributos As Object = 0
                If NotaFiscal.Valores.ValorCofins > 0 Then
                    TotalTributos = TotalTributos + 1
                End If
                If NotaFiscal.Valores.ValorCsll > 0 Then
                    TotalTributos = TotalTributos + 1
                End If
                If NotaFiscal.Valores.ValorInss > 0 Then
                    TotalTributos = TotalTributos + 1
                End If
                If NotaFiscal.Valores.ValorIr > 0 Then
                    TotalTributos = TotalTributos + 1
                End If
                If NotaFiscal.Valores.ValorPis > 0 Then
                    TotalTributos = TotalTributos + 1
                End If

                ' Example: COFINS 30.00 and PIS 6.50, with the other three at zero, give
                ' TotalTributos 2 and Reg30 indexes 0 and 1 (COFINS then PIS). TotalReg30 rises by
                ' 2 and SomaTributos by 36.50. With no tax above zero, Reg30 is never allocated
                ' and stays Nothing.
                If TotalTributos > 0 Then
                    ReDim ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(TotalTributos - 1)
                    TotalReg30 += TotalTributos
                End If

                ' NumTributo advances only when a tax is written, keeping the entries packed from
                ' index 0. The conditions must match the counting pass above, or an index falls
                ' outside Reg30.
                Dim NumTributo As Object = 0
                If NotaFiscal.Valores.ValorCofins > 0 Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo) = New WsGenererativa.Sdt_ProcessarpsInSDTRPSReg20ItemReg30Item
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoSigla = "COFINS"
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoAliquota = Format(NotaFiscal.Valores.ValorAliquotaCOFINS, "0.00")
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoValor = Format(NotaFiscal.Valores.ValorCofins, "0.00")
                    ' Unlike the ISS totals, SomaTributos adds the raw tax values, not the
                    ' formatted strings.
                    SomaTributos += NotaFiscal.Valores.ValorCofins
                    NumTributo += 1
                End If
                If NotaFiscal.Valores.ValorCsll > 0 Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo) = New WsGenererativa.Sdt_ProcessarpsInSDTRPSReg20ItemReg30Item
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoSigla = "CSLL"
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoAliquota = Format(NotaFiscal.Valores.ValorAliquotaCSSL, "0.00")
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoValor = Format(NotaFiscal.Valores.ValorCsll, "0.00")
                    SomaTributos += NotaFiscal.Valores.ValorCsll
                    NumTributo += 1
                End If
                If NotaFiscal.Valores.ValorInss > 0 Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo) = New WsGenererativa.Sdt_ProcessarpsInSDTRPSReg20ItemReg30Item
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoSigla = "INSS"
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoAliquota = Format(NotaFiscal.Valores.ValorAliquotaINSS, "0.00")
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoValor = Format(NotaFiscal.Valores.ValorInss, "0.00")
                    SomaTributos += NotaFiscal.Valores.ValorInss
                    NumTributo += 1
                End If

                If NotaFiscal.Valores.ValorIr > 0 Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo) = New WsGenererativa.Sdt_ProcessarpsInSDTRPSReg20ItemReg30Item
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoSigla = "IR"
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoAliquota = Format(NotaFiscal.Valores.ValorAliquotaIRRF, "0.00")
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoValor = Format(NotaFiscal.Valores.ValorIr, "0.00")
                    SomaTributos += NotaFiscal.Valores.ValorIr
                    NumTributo += 1
                End If
                If NotaFiscal.Valores.ValorPis > 0 Then
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo) = New WsGenererativa.Sdt_ProcessarpsInSDTRPSReg20ItemReg30Item
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoSigla = "PIS"
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoAliquota = Format(NotaFiscal.Valores.ValorAliquotaPIS, "0.00")
                    ServicoEnvioLote.SDTRPS.Reg20(icont).Reg30(NumTributo).TributoValor = Format(NotaFiscal.Valores.ValorPis, "0.00")
                    SomaTributos += NotaFiscal.Valores.ValorPis
                    NumTributo += 1
                End If
                ' icont must advance once per RPS so each Reg20 slot is filled in list order.
                icont = icont + 1
            Next
            ' The Reg90 trailer summarises the lot. RPS count, value and deductions come from the
            ' lot data; ISS and withheld ISS come from the loop sums; it also carries the number
            ' of Reg30 records written and the sum of tax values.
            ServicoEnvioLote.SDTRPS.Reg90 = New WsGenererativa.Sdt_ProcessarpsInSDTRPSReg90
            ServicoEnvioLote.SDTRPS.Reg90.QtdRegNormal = TalledexServicos.Item(0).EnviarLoteRPS.QuantidadeRPS
            ServicoEnvioLote.SDTRPS.Reg90.ValorNFS = Format(TalledexServicos.Item(0).EnviarLoteRPS.ValorTotalLote, "0.00")
            ServicoEnvioLote.SDTRPS.Reg90.ValorISS = Format(ValorTotalIss, "0.00")
            ServicoEnvioLote.SDTRPS.Reg90.ValorDed = Format(TalledexServicos.Item(0).EnviarLoteRPS.ValorTotalDeducoes, "0.00")
            ServicoEnvioLote.SDTRPS.Reg90.ValorIssRetTom = Format(TotalISSRetido, "0.00")
            ServicoEnvioLote.SDTRPS.Reg90.QtdReg30 = TotalReg30
            ServicoEnvioLote.SDTRPS.Reg90.ValorTributos = Format(SomaTributos, "0.00")

            ' The serialized request is kept as the first entry of ArquivoXMLDadosEnvio, which is
            ' the Item(0) that AssinarArquivoEnvio reads.
            ArquivoXMLDadosEnvio.Add(XML.Serializar(ServicoEnvioLote))
        Catch ex As Exception
            'Joga a exção para traz
            Throw
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Sends ServicoEnvioLote to the PROCESSARPS operation and stores the reply in
    ''' ServicoRetornoLote for EnviarLoteRpsRetorno. Any exception from the proxy is turned into
    ''' pendency messages with the URL and the exception text, and False is returned instead of
    ''' rethrowing. MensagensServicos must already have been created by EnviarLoteRpsEnvio.
    ''' </summary>
    Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps

        Dim XML As New XMLSerializador(), RetornoMensagem As New Exception
        Try
            'Verificando se o serviço da prefeitura utiliza certificado digital.
            If ServicoWebServiceUtilizaCertificado Then
                ' ServicoWebServiceUtilizaCertificado returns False in this class, so this block
                ' is skipped and no client certificate is attached.
                If Not PreparaCertificadoDigital() Then Return False

                WebService.ClientCertificates.Add(CertificadoDigital)
            End If

            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

            'Função que envia o arquivo de lote de RPS
            ServicoRetornoLote = WebService.PROCESSARPS(ServicoEnvioLote)

        Catch ex As Exception
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Reads ServicoRetornoLote. A protocol means the lot was taken for later processing; it is
    ''' recorded on the lot with a "Não Processado" observation. No protocol but Messages means
    ''' rejection, which is stored on the lot and returns False. Pendencies collected along the way
    ''' are raised at the end, and exceptions are rethrown.
    ''' </summary>
    Public Overrides Function EnviarLoteRpsRetorno() As Boolean

        Dim GetNotaFiscal As New GerNotaFiscal(), XML As New XMLSerializador()
        Try
            EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

            ' The raw reply is serialized into ArquivoXMLDadosRetorno before any interpretation,
            ' so it is kept even when the steps below fail.
            ArquivoXMLDadosRetorno.Add(XML.Serializar(ServicoRetornoLote))

            Dim DadoRetorno As New DadosRetorno()
            ' A protocol means the city took the lot for later processing. Without a protocol,
            ' the city's Messages are copied as errors and the lot is reported as rejected.
            If Not ServicoRetornoLote.Protocolo Is Nothing Then
                DadoRetorno.Protocolo = ServicoRetornoLote.Protocolo
                ' TipoEnvio 0 marks the entry as the answer to a lot send; the loop further down
                ' handles 0 by recording the protocol on the lot.
                DadoRetorno.TipoEnvio = 0
                DadoRetorno.TipoEnvioSpecified = True

                ' The protocol entry goes into Informacoes of TalledexServicos.Item(0), the entry
                ' added by EnviarLoteRpsEnvio.
                TalledexServicos.Item(0).Retorno.Informacoes.Add(DadoRetorno)
                TalledexServicos.Item(0).Retorno.InformacoesSpecified = True
                TalledexServicos.Item(0).RetornoSpecified = True
                ' ErrosSpecified is also set on the protocol branch, so the Messages loop below
                ' runs after either branch. If neither a protocol nor Messages came back, no flag
                ' is set here and nothing is recorded.
                TalledexServicos.Item(0).Retorno.ErrosSpecified = True
            ElseIf Not ServicoRetornoLote.Messages Is Nothing Then
                TalledexServicos.Item(0).RetornoSpecified = True
                TalledexServicos.Item(0).Retorno.ErrosSpecified = True
            End If

            'Pelo menos uma mensagem com erro foi retornado pela prefeitura.
            If TalledexServicos.Item(0).Retorno.ErrosSpecified Then
                'Pega as mensagens retornadas pelo WS e insere como uma mensagem de erro na consulta Talledex
                For Each MensagemRetorno As WsGenererativa.Sdt_ProcessarpsOutMessage In ServicoRetornoLote.Messages
                    ' Each city message becomes an Erros entry, with Id as Codigo and Description
                    ' as Descricao.
                    Dim Mensagem As New Mensagens
                    Mensagem.Codigo = MensagemRetorno.Id
                    Mensagem.Descricao = MensagemRetorno.Description
                    TalledexServicos.Item(0).Retorno.Erros.Add(Mensagem)
                    TalledexServicos.Item(0).Retorno.ErrosSpecified = True
                Next
            End If

            'Necessário verificar a lista com os erro e lançar os erros colocados na lista para poder inserir na mensagem.
            If TalledexServicos.Item(0).Retorno.ErrosSpecified Then
                ' Every error in the entry is added as an observation with its code, description
                ' and correction, plus the RPS number when one is attached.
                For Each Erro As Mensagens In TalledexServicos.Item(0).Retorno.Erros
                    MensagensServicos.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                    If Erro.NotaFiscalSpecified Then
                        If Erro.NotaFiscal.NumeroRPSSpecified Then MensagensServicos.MensagemObservacaoAdd("Número da RPS que ocorreu o erro: " & Erro.NotaFiscal.NumeroRPS)
                    End If
                Next
            End If

            ' Rejection: the observation text is saved against the lot's NumeroControle and each
            ' error becomes a pendency line "code - description". Pendencies are then raised and
            ' False is returned before any RPS is updated.
            If ServicoRetornoLote.Protocolo Is Nothing AndAlso Not ServicoRetornoLote.Messages Is Nothing Then
                GetNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                For Each Erro As Mensagens In TalledexServicos.Item(0).Retorno.Erros
                    MensagensServicos.MensagemPendenciaAdd(Erro.Codigo & " - " & Erro.Descricao)
                Next
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                Return False
            End If

            'Quando o retorno for de um Envio de lotes verifica se as notas foram aceitas pela prefeitura e atualiza o número da RPS
            If TalledexServicos.Item(0).Retorno.InformacoesSpecified Then
                ' Only entries with TipoEnvioSpecified are handled. TipoEnvio 0 records the
                ' protocol on the lot; TipoEnvio 1 updates a single RPS when both its NF and RPS
                ' numbers are present.
                For Each ConsultaRPS As DadosRetorno In TalledexServicos.Item(0).Retorno.Informacoes
                    If ConsultaRPS.TipoEnvioSpecified Then
                        If ConsultaRPS.TipoEnvio = 0 Then
                            ' An empty protocol passes 1 to AlterarNotaFiscalLoteRPSRet and a
                            ' filled one passes 2, together with the protocol text.
                            If ConsultaRPS.Protocolo = "" Then
                                GetNotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle, 1, ConsultaRPS.Protocolo, 0)
                            Else
                                GetNotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle, 2, ConsultaRPS.Protocolo, 0)
                            End If
                            MensagensServicos.MensagemObservacaoAdd("Status do lote: Lote recebido pelo município " & NomeMunicipio)
                            MensagensServicos.MensagemObservacaoAdd("Situação do lote: 2 - Não Processado")
                            GetNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                        ElseIf CDbl(ConsultaRPS.TipoEnvio) = 1 And ConsultaRPS.NumeroNFSpecified And ConsultaRPS.NumeroRPSSpecified Then
                            ' Goes through AtualizarDadosRps with False. This branch only runs for
                            ' entries already present with TipoEnvio 1, since this method adds
                            ' only TipoEnvio 0 entries.
                            AtualizarDadosRps(ConsultaRPS, False, UAU.Fiscal.NFSe.Modelos.Nacional.Enum.TipoAmbienteEmissao.PROPRIO)
                        End If
                    End If
                Next
                ' Runs once after the loop, for the lot's NumeroControle.
                GetNotaFiscal.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle)
            End If

            'Número de pendências retornadas pelo sistema, somente para caso de erros lançados pela prefeitura.
            If MensagensServicos.QuantidadePendencia > 0 Then EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

        Catch ex As Exception
            Throw
        End Try

        Return True

    End Function
#End Region

#Region "Consultar lote de rps"
    ''' <summary>
    ''' Builds the CONSULTANOTASPROTOCOLO request for lot Num_nflt from the protocol stored on the
    ''' lot. It keeps the queried RPS number and company code in fields and appends the serialized
    ''' request to ArquivoXMLDadosEnvio. Missing lot or company data raise exceptions that are
    ''' rethrown.
    ''' </summary>
    Public Overrides Function ConsultarLoteRpsEnvio(Num_nflt As Integer) As Boolean
        Dim XML As New XMLSerializador()
        Dim Talledex As New ServicosNFSeTalledex()
        Try
            ' Marks the entry as a ConsultarLoteRPS run; AssinarArquivoEnvio has no case for this
            ' value, so the request is not signed.
            Talledex.ServicoExecutar = UAU.Fiscal.Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
            'Definindo o número total de execuções para o filtro visual
            TotalExecucoes = 10
            Dim ServicoLote As New Estrutura.ServicoLote(Num_nflt)
            EventosNFSe.onExecutarAcao("Buscando as informações do lote de RPS para o município " & NomeMunicipio, TotalExecucoes)
            Talledex.ConsultasSpecified = True
            ' ConsultasSituacao from ServicoLote supplies the protocol, NumeroControle, NumeroLote
            ' and the RPS used below.
            Talledex.Consultas = ServicoLote.ConsultasSituacao

            EventosNFSe.onExecutarAcao("Buscando as informações da empresa para consulta das RPS do lote para o município " & NomeMunicipio, TotalExecucoes)
            Talledex.Consultas.PessoaConsultaSpecified = True
            Talledex.Consultas.PessoaConsulta = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr

            'Não foi localizado o lote de RPS
            If Not Talledex.Consultas.NumeroControleSpecified Then Throw New Exception("Não foi localizado o lote de RPS com o número de controle " & Num_nflt)

            'Não foi localizado nenhuma informação da empresa de escrituração
            If Not Talledex.Consultas.PessoaConsulta.CodigoSpecified Then Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar o serviço de consulta das RPS por lote.")

            'Se existe informação da empresa então pode inserir a mensagem com a informação da empresa.
            MensagensServicos = New Estrutura.MensagensNFSe(Talledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Num_nflt, Talledex.Consultas.NumeroLote)

            'Função para verificar se existe a validação no sistema para verificação dos dados da NFSe
            EventosNFSe.onExecutarAcao("Verificando as informações do lote que será consultado no município " & NomeMunicipio, TotalExecucoes)

            'Salva as informações da consulta
            TalledexServicos.Add(Talledex)

            ' The override in this class returns True, so the pendency branch is reached only
            ' through a derived override.
            If Not VerificarInformacoesConsultaLoteMunicipio() Then
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                Return False
            End If

            'Função para a gerando a estrutura para gerar o arquivo para ser enviado
            EventosNFSe.onExecutarAcao("Criando o arquivo de consulta das RPS do lote. Aguarde...", TotalExecucoes)
            ServicoConsultarLoteRpsEnvio = New WsGenererativa.SDT_ConsultaProtocoloIn
            ServicoConsultarLoteRpsEnvio.Login = New WsGenererativa.SDT_ConsultaProtocoloInLogin
            ' Besides the login, the lot's protocol is the only lookup key sent in the request.
            ServicoConsultarLoteRpsEnvio.Protocolo = TalledexServicos.Item(0).Consultas.Protocolo

            ServicoConsultarLoteRpsEnvio.Login.CodigoUsuario = LoginServico
            ServicoConsultarLoteRpsEnvio.Login.CodigoContribuinte = SenhaServico
            ' Kept in fields because ConsultarLoteRpsRetorno needs the company code to map the
            ' city's RPS numbers back to stored notes.
            NumeroRps = TalledexServicos.Item(0).Consultas.Rps.NumRPSPrefeitura
            EmpresaEscrituracao = TalledexServicos.Item(0).Consultas.PessoaConsulta.Codigo

            EventosNFSe.onExecutarAcao("Criando o arquivo de consulta das RPS do lote. Aguarde...", TotalExecucoes)

            ArquivoXMLDadosEnvio.Add(XML.Serializar(ServicoConsultarLoteRpsEnvio))

        Catch ex As Exception
            Throw
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Sends ServicoConsultarLoteRpsEnvio and keeps the reply in ServicoConsultarLoteRpsRetorno. As
    ''' in EnviarLoteRps, exceptions become pendency messages and a False result.
    ''' </summary>
    Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps

        Dim XML As New XMLSerializador(), RetornoMensagem As New Exception
        Try
            'Verificando se o serviço da prefeitura utiliza certificado digital.
            If ServicoWebServiceUtilizaCertificado Then
                If Not PreparaCertificadoDigital() Then Return False

                WebService.ClientCertificates.Add(CertificadoDigital)
            End If

            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

            'Função que envia o arquivo de consulta das RPS do lote
            ServicoConsultarLoteRpsRetorno = WebService.CONSULTANOTASPROTOCOLO(ServicoConsultarLoteRpsEnvio)

        Catch ex As Exception
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Interprets the protocol query reply. A False Retorno turns the city's messages into errors
    ''' tied to the queried RPS; if the last message text is not one of the in-progress statuses in
    ''' StatusAceitos, the lot gets status 3. A True Retorno turns each Reg20 note into a
    ''' DadosRetorno with NF and internal RPS numbers, which AtualizarDadosRps then applies.
    ''' Messages are saved on the lot, pendencies are raised and exceptions are rethrown.
    ''' </summary>
    Public Overrides Function ConsultarLoteRpsRetorno() As Boolean
        Dim NFSeNotaFiscal As New GerNotaFiscal(), IdentificadorNF As Object
        Dim CodigoStatus As String = ""

        Dim XML As New XMLSerializador()
        Try
            'Dão pra ser vários estranho...
            If Not ServicoConsultarLoteRpsRetorno.Retorno Then
                ' A False Retorno sets the error and information flags together, so both
                ' processing blocks below run for that reply.
                TalledexServicos.Item(0).Retorno.InformacoesSpecified = True
                TalledexServicos.Item(0).RetornoSpecified = True
                TalledexServicos.Item(0).Retorno.ErrosSpecified = True
            End If

            ArquivoXMLDadosRetorno.Add(XML.Serializar(ServicoConsultarLoteRpsRetorno))

            'Pelo menos uma mensagem com erro foi retornado pela prefeitura.
            If TalledexServicos.Item(0).Retorno.ErrosSpecified Then
                'Pega as mensagens retornadas pelo WS e insere como uma mensagem de erro na consulta Talledex
                For Each MensagemRetorno As WsGenererativa.SDT_ConsultaNotasProtocoloOutMessage In ServicoConsultarLoteRpsRetorno.Messages
                    ' CodigoStatus keeps the description of the last message, which StatusAceitos
                    ' checks below.
                    Dim Mensagem As New Mensagens
                    Mensagem.Codigo = MensagemRetorno.Id
                    Mensagem.CodigoSpecified = True
                    Mensagem.Descricao = MensagemRetorno.Description
                    Mensagem.NotaFiscalSpecified = True
                    ' Every error is linked to the RPS that was queried, not to a note named in
                    ' the reply.
                    Mensagem.NotaFiscal.NumeroRPS = TalledexServicos.Item(0).Consultas.Rps.NumeroRPS
                    CodigoStatus = MensagemRetorno.Description
                    TalledexServicos.Item(0).Retorno.Erros.Add(Mensagem)
                    TalledexServicos.Item(0).Retorno.ErrosSpecified = True
                Next
            End If

            If (ServicoConsultarLoteRpsRetorno.Retorno = True) Then
                Dim DadoRetornoConsulta As New DadosRetorno
                ' Each returned note gets one DadosRetorno. Protocolo and CodigoVerificacao are
                ' both set to the protocol that was sent. Mensagem ends up holding the last entry
                ' of Messages, because the inner loop overwrites it on each pass.
                For Each item As WsGenererativa.SDT_ConsultaNotasProtocoloOutXML_NotasReg20Item In ServicoConsultarLoteRpsRetorno.XML_Notas.Reg20
                    DadoRetornoConsulta.Protocolo = ServicoConsultarLoteRpsEnvio.Protocolo
                    DadoRetornoConsulta.CodigoVerificacao = ServicoConsultarLoteRpsEnvio.Protocolo

                    For Each itemMessages As WsGenererativa.SDT_ConsultaNotasProtocoloOutMessage In ServicoConsultarLoteRpsRetorno.Messages
                        Dim Mensagem As New Mensagens
                        Mensagem.Codigo = itemMessages.Id
                        Mensagem.Descricao = itemMessages.Description
                        DadoRetornoConsulta.Mensagem = Mensagem
                    Next

                    TalledexServicos.Item(0).Retorno.Informacoes.Add(DadoRetornoConsulta)
                    TalledexServicos.Item(0).Retorno.InformacoesSpecified = True

                    ' Maps the city's RPS number and series to the internal note identifier,
                    ' stored as NumeroRPS for AtualizarDadosRps. TipoEnvioSpecified is set, while
                    ' TipoEnvio itself is not assigned here.
                    IdentificadorNF = NFSeNotaFiscal.BuscaNotaFiscalNumRpsMunicipio(EmpresaEscrituracao, item.NumRps, item.SerRps)

                    DadoRetornoConsulta.NumeroRPS = IdentificadorNF
                    DadoRetornoConsulta.NumeroNF = item.NumNf
                    DadoRetornoConsulta.NumeroRPSSpecified = True
                    DadoRetornoConsulta.TipoEnvioSpecified = True
                    DadoRetornoConsulta.NumeroNFSpecified = True

                    ' A fresh DadosRetorno for the next Reg20 item, so that each note fills its
                    ' own entry.
                    DadoRetornoConsulta = New DadosRetorno
                Next
            End If

            EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

            If TalledexServicos.Item(0).Retorno.ErrosSpecified Then

                Dim Identificador As NFSeNotaFiscal
                For Each Erro As Mensagens In TalledexServicos.Item(0).Retorno.Erros
                    If Erro.NotaFiscalSpecified Then
                        ' For errors tied to a note, the note is loaded by company and RPS number
                        ' before the observation is added.
                        Identificador = New NFSeNotaFiscal(EmpresaEscr_nf, Erro.NotaFiscal.NumeroRPS, 0)
                        'Busca pela nota descrita no erro para poder inserir no lote.
                        If Identificador.CarregouNotaFiscal Then
                            Dim MsgNFSe As New Estrutura.MensagensNFSe(Identificador.Empresa_nf, Identificador.Num_nf, Erro.NotaFiscal.NumeroRPS)
                        End If

                    ElseIf Erro.CodigoSpecified Then
                        MensagensServicos.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                    End If

                    ' Every error is added to the observations that are saved on the lot below.
                    MensagensServicos.MensagemObservacaoAdd(Erro.Codigo, Erro.Descricao, Erro.Correcao)
                Next
                ' Example: a last message of "Status do Protocolo: Em Processamento" is accepted
                ' and the lot keeps its status. Any other text, including an empty one when no
                ' message came, marks the lot with status 3.
                If Not StatusAceitos(CodigoStatus) Then
                    NFSeNotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos.Item(0).Consultas.NumeroControle, 3, "", 0)
                End If

                'Colocando as mensagens de erro na consulta do lote.
                NFSeNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)
            End If
            'Se os dados foram consultados com sucesso deve atualizar as informações
            If TalledexServicos.Item(0).Retorno.InformacoesSpecified Then
                ' Each information entry is applied through AtualizarDadosRps with True, whereas
                ' the send path passes False.
                For Each ConsultaRPS As DadosRetorno In TalledexServicos.Item(0).Retorno.Informacoes
                    AtualizarDadosRps(ConsultaRPS, True, UAU.Fiscal.NFSe.Modelos.Nacional.Enum.TipoAmbienteEmissao.PROPRIO)
                Next

                ' When errors exist, the observations were already saved in the block above, so
                ' here they are saved only for an error-free reply.
                If Not TalledexServicos.Item(0).Retorno.ErrosSpecified Then
                    NFSeNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)
                End If
                NFSeNotaFiscal.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos.Item(0).Consultas.NumeroControle)
            End If

            'Número de pendências retornadas pelo sistema, somente para caso de erros lançados pela prefeitura.
            If MensagensServicos.QuantidadePendencia > 0 Then EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

            Dim dest As New DadosRetorno
        Catch ex As Exception
            Throw
        End Try
        Return True
    End Function
#End Region

#Region "SituacaoLoteRpsEnvio"

    ''' <summary>
    ''' The city has no lot-situation service; the method raises a pendency and returns False so
    ''' that the flow stops.
    ''' </summary>
    Public Overrides Function SituacaoLoteRpsEnvio(Num_nflt As Integer) As Boolean
        EventosNFSe.onPendenciasExecucao("A cidade " & NomeMunicipio & " não utiliza a consulta de situação do lote de RPS no sistema UAU!")
        Return False
    End Function
#End Region

#Region "Consultar RPS"

    ''' <summary>
    ''' Single-RPS query is not offered for this city; the method raises a pendency and returns
    ''' False.
    ''' </summary>
    Public Overrides Function ConsultarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer) As Boolean
        EventosNFSe.onPendenciasExecucao("A cidade " & NomeMunicipio & " não utiliza a consulta de RPS no sistema UAU!")
        Return False
    End Function
#End Region

#Region "Cancelar Rps"
    ''' <summary>
    ''' Loads note Num_nf of company Empresa_nf with the reason, checks the note and the company,
    ''' and builds the CANCELANOTAELETRONICA request in ServicoEnvioCancelarRps. The serialized
    ''' request is appended to ArquivoXMLDadosEnvio. Unlike the lot *Envio methods, every exception
    ''' is caught here: a new MensagensNFSe is built, the failure is raised as a pendency and False
    ''' is returned.
    ''' </summary>
    Public Overrides Function CancelarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer, Motivo As String) As Boolean
        Dim XML As New XMLSerializador(), Talledex As New ServicosNFSeTalledex(), RetornoMensagem As New Exception
        Try
            ' CancelarRPS here selects the single-pass signing in AssinarArquivoEnvio.
            Talledex.ServicoExecutar = UAU.Fiscal.Fiscal.NFSe.ServicosNFSe.CancelarRPS
            'Definindo o número total de execuções para o filtro visual
            TotalExecucoes = 11
            EventosNFSe.onExecutarAcao("Buscando as informações da NFSe para executar o cancelamento com o município " & NomeMunicipio, TotalExecucoes)
            Dim ServicoRPS As New Estrutura.ServicoRPS(Empresa_nf, Num_nf)
            ' The reason is stored on the query entry and sent again in the request as
            ' MotivoCancelamento.
            ServicoRPS.ConsultasRps.MotivoCancelamentoSpecified = True
            ServicoRPS.ConsultasRps.MotivoCancelamento = Motivo
            Talledex.ConsultasSpecified = True
            Talledex.Consultas = ServicoRPS.ConsultasRps


            EventosNFSe.onExecutarAcao("Buscando as informações da empresa para cancelar a RPS para o município " & NomeMunicipio, TotalExecucoes)
            Talledex.Consultas.PessoaConsultaSpecified = True
            Talledex.Consultas.PessoaConsulta = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr

            'Não foi localizado a NFSe na empresa.
            If Not Talledex.Consultas.RpsSpecified Then Throw New Exception("Não foi localizada a NFSe da empresa " & Empresa_nf & " com o número de controle " & Num_nf)

            'Não foi localizado nenhuma informação da empresa de escrituração
            If Not Talledex.Consultas.PessoaConsulta.CodigoSpecified Then Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar o serviço de cancelamento das RPS.")

            'Se existe informação da empresa então pode inserir a mensagem com a informação da empresa.
            MensagensServicos = New Estrutura.MensagensNFSe(Talledex.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, Talledex.Consultas.Rps.NumeroNFSe)

            'Salva as informações da consulta
            TalledexServicos.Add(Talledex)

            'Função para verificar se existe a validação no sistema para verificação dos dados da NFSe
            EventosNFSe.onExecutarAcao("Verificando as informações da NFSe que será cancelada no município " & NomeMunicipio, TotalExecucoes)

            If Not VerificarInformacoesCancelarRpsMunicipio() Then
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                Return False
            End If

            'Função para a gerando a estrutura para gerar o arquivo para ser enviado
            EventosNFSe.onExecutarAcao("Criando o arquivo de cancelamento da NFSe. Aguarde...", TotalExecucoes)

            ServicoEnvioCancelarRps = New WsGenererativa.Sdt_CancelaNFE
            ServicoEnvioCancelarRps.Nota = New WsGenererativa.Sdt_CancelaNFENota
            ServicoEnvioCancelarRps.Login = New WsGenererativa.Sdt_CancelaNFELogin
            ' The note is identified to the city by NFSe number, city RPS number and series,
            ' together with its total service value.
            ServicoEnvioCancelarRps.Nota.NumeroNota = TalledexServicos.Item(0).Consultas.Rps.NumeroNFSe
            ServicoEnvioCancelarRps.Nota.NumeroRps = TalledexServicos.Item(0).Consultas.Rps.NumRPSPrefeitura
            ServicoEnvioCancelarRps.Nota.SerieRPS = TalledexServicos.Item(0).Consultas.Rps.Serie
            ServicoEnvioCancelarRps.Nota.ValorNota = TalledexServicos.Item(0).Consultas.Rps.Valores.TotalServicos
            ' SerieNota "NFE" and PodeCancelarGuia "S" are fixed for every cancellation.
            ServicoEnvioCancelarRps.Nota.SerieNota = "NFE"
            ServicoEnvioCancelarRps.Nota.MotivoCancelamento = Motivo
            ServicoEnvioCancelarRps.Nota.PodeCancelarGuia = "S"
            ServicoEnvioCancelarRps.Login.CodigoUsuario = LoginServico
            ServicoEnvioCancelarRps.Login.CodigoContribuinte = SenhaServico

            'Enviando a informação para montar o arquivo XML com as informações
            ArquivoXMLDadosEnvio.Add(XML.Serializar(ServicoEnvioCancelarRps))

        Catch ex As Exception
            MensagensServicos = New Estrutura.MensagensNFSe(UAU.Fiscal.Fiscal.NFSe.ServicosNFSe.CancelarRPS, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, "")
            MensagensServicos.MensagemPendenciaAdd("Não foi possível executar o serviço de cancelamento da NFSe.")
            MensagensServicos.MensagemPendenciaAdd("Mensagem que o sistema retornou foi:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Return False
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Sends ServicoEnvioCancelarRps and keeps the reply in ServicoCancelarRpsRetorno. Exceptions
    ''' become pendency messages and False, and no progress event is raised before the call.
    ''' </summary>
    Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps

        Dim XML As New XMLSerializador, RetornoMensagem As New Exception
        Try
            'Verificando se o serviço da prefeitura utiliza 
            If ServicoWebServiceUtilizaCertificado Then
                If Not PreparaCertificadoDigital() Then Return False

                WebService.ClientCertificates.Add(CertificadoDigital)
            End If

            'Função que executado o arquivo de cancelamento da NFSe
            ServicoCancelarRpsRetorno = WebService.CANCELANOTAELETRONICA(ServicoEnvioCancelarRps)

        Catch ex As Exception
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Turns the cancellation reply into either an error or a DadosRetorno with Status 1, then
    ''' saves observations. On success it updates the stored note's status and message. If the note
    ''' can no longer be loaded, it raises a pendency and returns False; other exceptions are
    ''' rethrown.
    ''' </summary>
    Public Overrides Function CancelarRpsRetorno() As Boolean

        Dim NFSeNotaFiscal As New GerNotaFiscal, NotaFiscal As New NFSeNotaFiscal
        Dim XML As New XMLSerializador

        Try
            'Baixa o arquivo de cancelamento da NFSe
            ArquivoXMLDadosRetorno.Add(XML.Serializar(ServicoCancelarRpsRetorno))

            ' One Mensagens object is reused across the loop. After the loop it holds the Id and
            ' Description of the last message, tied to the RPS being cancelled.
            Dim Mensagem As New Mensagens()
            For Each ErroRetorno As WsGenererativa.Sdt_RetornoCancelaNFEMessage In ServicoCancelarRpsRetorno.Messages
                Mensagem.Codigo = ErroRetorno.Id
                Mensagem.CodigoSpecified = True
                Mensagem.Descricao = ErroRetorno.Description
                Mensagem.NotaFiscalSpecified = True
                Mensagem.NotaFiscal.NumeroRPS = TalledexServicos.Item(0).Consultas.Rps.NumeroRPS
            Next

            ' A False Retorno stores that message as the only new error; a True Retorno records
            ' status 1 and uses the message code as CodigoCancelamento.
            If Not ServicoCancelarRpsRetorno.Retorno Then
                TalledexServicos.Item(0).RetornoSpecified = True
                TalledexServicos.Item(0).Retorno.ErrosSpecified = True
                TalledexServicos.Item(0).Retorno.Erros.Add(Mensagem)
                TalledexServicos.Item(0).Retorno.ErrosSpecified = True
            Else
                Dim DescrNota As New DadosRetorno
                DescrNota.Mensagem = Mensagem
                DescrNota.Status = 1
                DescrNota.CodigoCancelamento = Mensagem.Codigo

                TalledexServicos.Item(0).Retorno.Informacoes.Add(DescrNota)
                TalledexServicos.Item(0).Retorno.InformacoesSpecified = True
            End If

            EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
            If TalledexServicos.Item(0).Retorno.ErrosSpecified Then
                ' MontaMenssagensErroRetorno builds the observations from the errors. They are
                ' saved against the note's company and control number only when at least one
                ' exists.
                MontaMenssagensErroRetorno()
                If MensagensServicos.QuantidadeObservacao > 0 Then NFSeNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).Consultas.Rps.Empresa, TalledexServicos.Item(0).Consultas.Rps.CodigoControle, MensagensServicos.MensagemObservacao, Usuario)
            End If

            If TalledexServicos.Item(0).Retorno.InformacoesSpecified Then
                For Each ConsultaRPS As DadosRetorno In TalledexServicos.Item(0).Retorno.Informacoes
                    ' Status 1 reads as a successful cancellation; any other value reads as not
                    ' cancelled.
                    MensagensServicos.MensagemObservacaoAdd("Situação do pedido cancelamento: " & IIf(CDbl(ConsultaRPS.Status) = 1, "NFSe cancelado com sucesso.", "NFSe não foi cancelado."))
                    If ConsultaRPS.CodigoCancelamentoSpecified Then MensagensServicos.MensagemObservacaoAdd("Código do cancelamento da NFSe: " & ConsultaRPS.CodigoCancelamento)

                    ' The note is reloaded by its RPS number; a note that can no longer be loaded
                    ' goes to the pendency branch and stops the method with False.
                    NotaFiscal = New NFSeNotaFiscal(EmpresaEscr_nf, TalledexServicos.Item(0).Consultas.Rps.NumeroRPS, 0)
                    If NotaFiscal.CarregouNotaFiscal Then
                        NotaFiscal.Status_nf = ConsultaRPS.Status
                        ' If the cancelled RPS holds the highest city RPS number for its series,
                        ' the last argument is ""; otherwise it is "-1". Both calls set the status
                        ' returned by the city.
                        If TalledexServicos.Item(0).Consultas.Rps.NumRPSPrefeitura = NFSeNotaFiscal.ConsultarMaiorNumRpsMunicipio(EmpresaEscr_nf, TalledexServicos.Item(0).Consultas.Rps.Serie) Then
                            NFSeNotaFiscal.AlterarNotasFiscais(NotaFiscal.Empresa_nf, NotaFiscal.Num_nf, "", ConsultaRPS.Status, "", "")
                        Else
                            NFSeNotaFiscal.AlterarNotasFiscais(NotaFiscal.Empresa_nf, NotaFiscal.Num_nf, "", ConsultaRPS.Status, "", "-1")
                        End If
                        NFSeNotaFiscal.GravarMensagemRetornoPrefeitura(NotaFiscal.Empresa_nf, NotaFiscal.Num_nf, MensagensServicos.MensagemObservacao, Usuario)
                    Else
                        MensagensServicos.MensagemPendenciaAdd("A NFSe não foi localizada no sistema UAU, ela pode ter sido excluída ou modificada.")
                        MensagensServicos.MensagemPendenciaAdd("A NFSe " & TalledexServicos.Item(0).Consultas.Rps.NumeroNFSe & " não será cancelada.")
                        EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                        Return False
                    End If
                Next
            End If

            'Número de pendências retornadas pelo sistema, somente para caso de erros lançados pela prefeitura.
            If MensagensServicos.QuantidadePendencia > 0 Then EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
        Catch ex As Exception
            Throw
        End Try
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Signs the first XML in ArquivoXMLDadosEnvio with the certificate and replaces the list with
    ''' the signed result, so any other entries are dropped. A lot is signed twice, first the Rps
    ''' elements and then the lot element, each pass working on the previous output; a cancellation
    ''' is signed once. A certificate that cannot be prepared returns False, and a signing exception
    ''' becomes a pendency with False. Services not listed are left unsigned and return True.
    ''' </summary>
    Protected Overrides Function AssinarArquivoEnvio(QualServico As UAU.Fiscal.Fiscal.NFSe.ServicosNFSe) As Boolean
        Dim Signatario As New XMLAssinador, ArquivoAssinado As String = ""
        Dim RPS As String = ""
        Dim x509 As New Comp.Utilitarios.Certificado.x509.X509Certificados
        Try

            Select Case QualServico

                Case UAU.Fiscal.Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    If PreparaCertificadoDigital() Then

                        RPS = ArquivoXMLDadosEnvio.Item(0)
                        ArquivoXMLDadosEnvio = New List(Of String)

                        ArquivoAssinado = Signatario.AssinarElementos(RPS, CertificadoDigital, "Rps", "InfDeclaracaoPrestacaoServico", "Id")

                        'O Lote fica assinado dentro da criação do lote.
                        ArquivoXMLDadosEnvio.Add(Signatario.AssinarElementos(ArquivoAssinado, CertificadoDigital, "EnviarLoteRpsSincronoEnvio", "LoteRps", "Id"))

                    Else
                        Return False
                    End If

                Case UAU.Fiscal.Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    If PreparaCertificadoDigital() Then

                        RPS = ArquivoXMLDadosEnvio.Item(0)
                        ArquivoXMLDadosEnvio = New List(Of String)

                        ArquivoXMLDadosEnvio.Add(Signatario.AssinarElementos(RPS, CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id"))

                    Else
                        Return False
                    End If

                Case UAU.Fiscal.Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                    'Nada faz para o serviço que não possui envio do serviço.
                    Exit Select

            End Select

        Catch ex As Exception
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
            MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try

        Return True
    End Function

    Public Overrides Function CertificadoObrigatorio(QualServico As UAU.Fiscal.Fiscal.NFSe.ServicosNFSe) As Boolean
        Select Case QualServico
            ' Numeric values 1 to 3 and CancelarRPS require a certificate; every other service
            ' does not.
            Case 1 To 3, UAU.Fiscal.Fiscal.NFSe.ServicosNFSe.CancelarRPS
                Return True
            Case Else
                Return False
        End Select
    End Function

    Protected Overrides Function ArquivoSchemaMunicipio(QualServico As UAU.Fiscal.Fiscal.NFSe.ServicosNFSe) As String()
        ' Ignores QualServico and returns the same two schema resources for every service;
        ' NameSpaceMunicipio likewise returns the same two namespaces.
        Return {My.Resources.FiorilliArquivos.nfse_v2_01, My.Resources.FiorilliArquivos.xmldsig_core_schema20020212}
    End Function

    Protected Overrides Function NameSpaceMunicipio(QualServico As UAU.Fiscal.Fiscal.NFSe.ServicosNFSe) As String()
        Return {"http://www.abrasf.org.br/nfse.xsd", "http://www.w3.org/2000/09/xmldsig#"}
    End Function

    Public Overrides Function CamposEspecificosOrdemLote() As String
        ' Returns a SQL expression joining, with '-', the emission date as yyyymmdd (CONVERT style
        ' 112), series, natureza, company CNPJ and ISS rate. EnviarLoteRpsEnvio takes the period
        ' and TipoTrib from the first RPS of a lot, so the RPS in a lot are expected to share
        ' these values.
        Return "( CONVERT(VARCHAR(10), NotasFiscais.DataEmis_nf,112) + '-' + NotasFiscais.Serie_nf + '-' + NotaFiscalServElet.NaturezaOperacao_nfse + '-' + EMP_ESCRITURACAO.CGC_emp + '-' + CONVERT(varchar,PorcISS_nfts)) "
    End Function

    Protected Overrides ReadOnly Property ArquivoXSLTMunicipio() As String
        Get
            Return My.Resources.GenerativaArquivos.Generativa
        End Get
    End Property

    Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
        Return False
    End Function

    Public Overrides Function MunicipioPossuiNumeracaoRps() As Boolean
        ' True, matching the NumRPSPrefeitura values sent in each lot and cancellation request.
        Return True
    End Function

    ''' <summary>
    ''' Not available for this city: raises a pendency and returns False.
    ''' </summary>
    Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
        EventosNFSe.onPendenciasExecucao("Para este município o serviço não está implementado")
        Return False
    End Function

    Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
        ' Returns True without calling the city, so this step always reports success in this
        ' class.
        Return True
    End Function

    ''' <summary>
    ''' Removes the namespace prefixes ns1: to ns15: from Arquivo. For example,
    ''' "&lt;ns3:Protocolo&gt;" becomes "&lt;Protocolo&gt;". "ns1:" does not match inside "ns10:"
    ''' because a digit, not a colon, follows "ns1", and a prefix such as ns16: stays.
    ''' </summary>
    Private Function AdaptacaoArquivoRetorno(ByVal Arquivo As String) As String
        Try
            Dim i As Integer = 1
            While i <= 15
                Arquivo = Arquivo.Replace("ns" & i & ":", "")
                i = i + 1
            End While

            Return Arquivo
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
        EventosNFSe.onPendenciasExecucao("Para este município o serviço não está implementado")
        Return False
    End Function

    Public ReadOnly Property EmHomologacao As Boolean Implements IWebServerNFSe.EmHomologacao
        Get
            ' Returns the NFSeHomologando flag passed to the constructor, kept in
            ' EmHomologacaoValue.
            Return EmHomologacaoValue
        End Get
    End Property

    Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
        Get
            ' Fixed at False, so the certificate blocks in the three call methods never run;
            ' signing in AssinarArquivoEnvio is decided separately.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns the URL given to the constructor; it is also written into the web-service pendency
    ''' messages.
    ''' </summary>
    Public ReadOnly Property UrlWebService As String Implements IWebServerNFSe.UrlWebService
        Get
            Return UrlWebServiceValue
        End Get
    End Property

    Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
        'Não possui a utilização do respectivo serviço
        Return True
    End Function

    Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
        'Não possui a utilização do respectivo serviço
        Return True
    End Function

    Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
        'Não possui a utilização do respectivo serviço
        Return True
    End Function

    Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
        'Não possui a utilização do respectivo serviço
        Return True
    End Function


    'Propriedade com o objeto com o Web Service da prefeitura
    Protected ReadOnly Property WebService As WsGenererativa.ws_nfe
        Get
            ' The proxy is created once and kept; the URL is copied onto it on every access.
            If WebServiceValue Is Nothing Then
                WebServiceValue = New WsGenererativa.ws_nfe()
            End If

            'Carga da propriedade com a url de acesso do web service
            WebServiceValue.Url = UrlWebService
            ' ServicePointManager is process-wide, so turning off Expect: 100-continue here
            ' affects every later HTTP request in the process, not just this proxy.
            System.Net.ServicePointManager.Expect100Continue = False
            Return WebServiceValue
        End Get
    End Property

    Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
        Return True
    End Function

    Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
        'Não possui a utilização do respectivo serviço
        Return True
    End Function

    Public Overrides Function RegimeTributacao() As String()
        ' Codes are given as "number - description" text in code order, 1 to 6.
        Dim dadosregime() As String = {"1 - Microempresa municipal", "2 - Estimativa", "3 - Sociedade de profissionais", "4 - Cooperativa", "5 - Microempresario individual (MEI)", "6 - Microempresario e Empresa de pequeno porte (ME EPP)"}
        Return dadosregime
    End Function

    Public Overrides Function NaturezaOperacao() As String()
        ' Codes are given as "number - description" text in code order, 1 to 7.
        Dim dadosNatureza() As String = {"1 - Exigivel", "2 - Nao incidencia", "3 - Isencao", "4 - Exportacao", "5 - Imunidade", "6 - Exigibilidade suspensa por decisao judicial", "7 - Exigibilidade suspensa por processo administrativo"}
        Return dadosNatureza
    End Function

    Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
        Return True
    End Function

    Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
        ' True, in line with EnviarLoteRpsRetorno, which records a received lot as "2 - Não
        ' Processado".
        Return True
    End Function


    ''' <summary>
    ''' Exact, case-sensitive comparison of the whole text against the two in-progress messages; any
    ''' other text, an empty string or Nothing returns False.
    ''' </summary>
    Protected Function StatusAceitos(ByVal CodigoStatus As String) As Boolean

        Dim ArrayStatusAceitos() As String = {"Status do Protocolo: Aguardando Processamento", "Status do Protocolo: Em Processamento"}
        For Each StatusValido As String In ArrayStatusAceitos
            If StatusValido = CodigoStatus Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
End Namespace
