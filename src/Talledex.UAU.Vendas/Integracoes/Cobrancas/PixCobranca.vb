' Wraps a Pix charge service object for COM callers and passes almost every call straight on to
' it. Charges are queued with AdicionarCobranca, sent together by Registrar, and the results are
' then read with QuantidadeResultado and ObterResultado, so Registrar must run before results are
' read. Most interface members are implemented privately and reached through public wrappers. The
' wrappers return a new RetornoCobPx filled from the service's result. _resultados and _retorno
' are shared mutable state: several methods overwrite them, so one instance should not be used by
' concurrent callers.
Imports System.Runtime.InteropServices
Imports UAU.ContratosVendas.VO
Imports Talledex.UAU.Cobranca.Services.Servicos
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Vendas.DTOs.Cobrancas
Imports Newtonsoft.Json

Namespace Integracoes.Cobrancas
''' <summary>
''' ComClass exposes the public members to COM clients; the private interface implementations below
''' are reached only through the public wrappers or through an ICobrancaPixService reference.
''' </summary>
<ComClass()>
Public Class PixCobranca
    Implements ICobrancaPixService
    ''' <summary>
    ''' Each PixCobranca creates its own service and never replaces it, so every delegated call goes
    ''' to this one object.
    ''' </summary>
    Private _servicoCobranca As ICobrancaPixService = New CobrancaPixService()
    ''' <summary>
    ''' Registrar clears this list once the service returns, so each Registrar call sends only the
    ''' charges added since the previous successful call.
    ''' </summary>
    Private _cobrancas As New List(Of DTOPixGenerico)
    ''' <summary>
    ''' Starts as an empty list, so QuantidadeResultado returns 0 before the first Registrar; only
    ''' Registrar and the private ConsultarCobrancaPorPeriodo replace it.
    ''' </summary>
    Private _resultados As IEnumerable(Of IResultado) = New List(Of RetornoCobPx)
    ''' <summary>
    ''' Scratch slot for the last raw service result; ObterResultado and the webhook and certificate
    ''' wrappers overwrite it, and its value is only read in the call that set it.
    ''' </summary>
    Private _retorno As IResultado = New RetornoCobPx()

    Public Sub AdicionarCobranca(cobranca As DTOPixGenerico)
        _cobrancas.Add(cobranca)
    End Sub

    Public Sub Registrar()
        Try
            ' ToList passes a snapshot of the queue, not the live list. If the service throws,
            ' Clear is skipped, so the queued charges stay for a retry and _resultados keeps the
            ' previous batch's results.
            _resultados = RegistrarCobranca(_cobrancas.ToList())
            _cobrancas.Clear()
        Catch ex As Exception
            ' Rethrows the exception unchanged, so the caller sees the service's original error
            ' and stack trace.
            Throw
        End Try
    End Sub

    Public Function QuantidadeResultado() As Integer
        Try
            If _resultados Is Nothing Then Return 0

            ' Count is the LINQ extension, so a sequence that is not a collection is enumerated to
            ' count it.
            Return _resultados.Count
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Reads one result of the last stored batch by zero-based index; with three results, valid
    ''' indices are 0, 1 and 2, and any index outside 0 to QuantidadeResultado() - 1 ends in an
    ''' exception.
    ''' </summary>
    Public Function ObterResultado(indice As Integer) As RetornoCobPx
        Dim resultadoPix As New RetornoCobPx
        Try
            _retorno = _resultados(indice)

            ' Copies the eight fields into a fresh RetornoCobPx, so the caller gets this concrete
            ' type even though _resultados holds IResultado.
            resultadoPix.Codigo = _retorno.Codigo
            resultadoPix.Status = _retorno.Status
            resultadoPix.TxId = _retorno.TxId
            resultadoPix.Sucesso = _retorno.Sucesso
            resultadoPix.Mensagens = _retorno.Mensagens
            resultadoPix.pixLink = _retorno.pixLink
            resultadoPix.imagemBase64 = _retorno.imagemBase64
            resultadoPix.GrupoParcela = _retorno.GrupoParcela

            Return resultadoPix
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCobrancaPorTxId(consulta As IDTOConsulta) As RetornoCobPx
        ' The service returns IResultado, which is narrowed to RetornoCobPx on return, so the call
        ' only succeeds when the service's result is of that type.
        Dim retorno = _servicoCobranca.ConsultarCobrancaTxId(consulta)
        Return retorno
    End Function

    Public Function ConsultarURLWebHook(consulta As IDTOConsulta) As IResultado
        ' Only Codigo, Sucesso and Mensagens are carried into the returned object; the other
        ' fields stay at their defaults. The same applies to the other two webhook wrappers and
        ' the certificate wrappers.
        Dim resRetwebHook As New RetornoCobPx

        _retorno = _servicoCobranca.ConsultarWebhook(consulta)

        resRetwebHook.Codigo = _retorno.Codigo
        resRetwebHook.Sucesso = _retorno.Sucesso
        resRetwebHook.Mensagens = _retorno.Mensagens

        Return resRetwebHook
    End Function

    Public Function ExcluirURLWebHook(parametros As IDTOConsulta) As IResultado
        Dim resRetwebHook As New RetornoCobPx

        _retorno = _servicoCobranca.ExcluirWebhook(parametros)

        resRetwebHook.Codigo = _retorno.Codigo
        resRetwebHook.Sucesso = _retorno.Sucesso
        resRetwebHook.Mensagens = _retorno.Mensagens

        Return resRetwebHook
    End Function

    Public Function RegistrarURLWebHook(parametros As IDTOConsulta) As IResultado
        Dim resRetwebHook As New RetornoCobPx

        _retorno = _servicoCobranca.RegistrarWebhook(parametros)

        resRetwebHook.Codigo = _retorno.Codigo
        resRetwebHook.Sucesso = _retorno.Sucesso
        resRetwebHook.Mensagens = _retorno.Mensagens

        Return resRetwebHook
    End Function

    ''' <summary>
    ''' Has no As clause, so callers receive the interface's IResultado typed as Object; a TXID left
    ''' out arrives as Nothing.
    ''' </summary>
    Public Function StatusPixAlterado(ByVal status As Integer, obra As String, numeroVenda As Integer, Empresa As Integer, tipoBusca As Integer, Optional TXID As String = Nothing)
        Return CancelarPixStatus(status, obra, numeroVenda, Empresa, tipoBusca, TXID)
    End Function

    ''' <summary>
    ''' Integer optionals declared "= Nothing" default to 0, and tipoParcela defaults to an empty
    ''' string; all of them are forwarded as received.
    ''' </summary>
    Public Function VerificandoPixPorTipoBusca(obra As String, ByVal numeroVenda As Integer, Empresa As Integer, ByVal status As Integer, tipoBusca As Integer, Optional numeroParcela As Integer = Nothing, Optional tipoParcela As String = "", Optional numParcGer As Integer = Nothing)
        Return CancelandoPixDaVendaPorTipoBusca(obra, numeroVenda, Empresa, status, tipoBusca, numeroParcela, tipoParcela, numParcGer)
    End Function


    Public Function ProcessarCobrancaPixPorPeriodo(consulta As IDTOConsulta) As IEnumerable(Of IResultado)

        ' Calls the service directly rather than the private ConsultarCobrancaPorPeriodo, so
        ' _resultados is not replaced and ObterResultado keeps reading the last registered batch.
        Return _servicoCobranca.ConsultarCobrancaPorPeriodo(consulta)

    End Function

    Public Function ProcessarRetornoProUAU() As String
        Return ProcessarRetornoCobrancasPixProUAU()

    End Function

    Public Function EnviarArquivoCertificadoCSR(empresa As Short, padraoCobranca As Integer, codigoBanco As Integer) As RetornoCobPx
        Dim resultado As RetornoCobPx
        ' Uses the three-argument EnvioArquivoCSR overload; the IResultado it returns is narrowed
        ' to RetornoCobPx.
        resultado = EnvioArquivoCSR(empresa, padraoCobranca, codigoBanco)

        Return resultado
    End Function

    Public Function RenovarCertificadoAutenticacao(empresa As Short, padraoCobranca As Integer, codigoBanco As Integer) As RetornoCobPx
        Dim resultado As RetornoCobPx
        resultado = RenovacaoCertificado(empresa, padraoCobranca, codigoBanco)

        Return resultado
    End Function

    Public Function ObterAccessTokenAutenticacao(empresa As Short, padraoCobranca As Integer, codigoBanco As Integer) As RetornoCobPx
        Dim resultado As RetornoCobPx
        resultado = ObterAccessToken(empresa, padraoCobranca, codigoBanco)

        Return resultado
    End Function

    ''' <summary>
    ''' Public member that implements the interface directly, so COM callers can use it without a
    ''' separate wrapper.
    ''' </summary>
    Public Function ConverterCertificadoBase64(caminho As String) As String Implements ICobrancaPixService.ConverterCertificadoBase64
        Return ConverterCertificado(caminho)
    End Function

    Public Function ParcelaPropostaPossuiCobrancaPixAtiva(numeroProposta As Integer, numeroParcela As Integer, tipoParcela As String, numeroParcelaGeral As Integer) As Boolean Implements ICobrancaPixService.ParcelaPropostaPossuiCobrancaPixAtiva
        Return VerificarSeParcelaPropostaPossuiCobrancaPixAtiva(numeroProposta, numeroParcela, tipoParcela, numeroParcelaGeral)
    End Function

    ''' <summary>
    ''' Realiza o registro da cobrancaPix em lote
    ''' </summary>
    ''' <returns>IEnumerable(Of IResultado)</returns>
    Function RegistrarCobrancasPixAPI(dtoCobrancas As IEnumerable(Of IDTOPixGenerico)) As IEnumerable(Of IResultado)
        ' Sends the given batch at once, bypassing the queue; it neither clears _cobrancas nor
        ' stores the results in _resultados.
        Return RegistrarCobranca(dtoCobrancas)
    End Function

    Public Function GerarCertificadoITAU(CN As String, OU As String, L As String, ST As String, Token As String, empresa As Short, padraoCobranca As Integer, usrCad As String) As IResultado
        Dim resultado As New RetornoCobPx

        ' The fixed code 341 is the only difference from GerarCertificadoBradesco, which passes
        ' 237 to the same private method.
        _retorno = GerarCertificado(CN, OU, L, ST, Token, empresa, padraoCobranca, usrCad, 341)

        resultado.Codigo = _retorno.Codigo
        resultado.Sucesso = _retorno.Sucesso
        resultado.Mensagens = _retorno.Mensagens

        Return resultado
    End Function

    Public Function RenovarCertificadoITAU(CN As String, OU As String, L As String, ST As String, Token As String,
                                           empresa As Short, padraoCobranca As Integer, usrCad As String, clientSecret As String,
                                           certificadoCrt As String, certificadoVencido As Boolean) As IResultado
        Dim resultado As New RetornoCobPx

        ' Passes the same fixed code 341 as GerarCertificadoITAU, plus the renewal data: client
        ' secret, current certificate and whether it has expired.
        _retorno = RenovarCertificado(CN, OU, L, ST, Token, empresa, padraoCobranca, usrCad, 341, clientSecret, certificadoCrt, certificadoVencido)

        resultado.Codigo = _retorno.Codigo
        resultado.Sucesso = _retorno.Sucesso
        resultado.Mensagens = _retorno.Mensagens

        Return resultado
    End Function

    Public Function GerarCertificadoBradesco(CN As String, OU As String, L As String, ST As String, Token As String, empresa As Short, padraoCobranca As Integer, usrCad As String) As IResultado
        Dim resultado As New RetornoCobPx

        _retorno = GerarCertificado(CN, OU, L, ST, Token, empresa, padraoCobranca, usrCad, 237)

        resultado.Codigo = _retorno.Codigo
        resultado.Sucesso = _retorno.Sucesso
        resultado.Mensagens = _retorno.Mensagens

        Return resultado
    End Function

#Region "Implementação das interface"
    ''' <summary>
    ''' Private members with Implements still satisfy ICobrancaPixService. Code holding an interface
    ''' reference calls them directly, while COM clients go through the public wrappers above.
    ''' </summary>
    Private Function RegistrarCobranca(dtoCobrancas As IEnumerable(Of IDTOPixGenerico)) As IEnumerable(Of IResultado) Implements ICobrancaPixService.RegistrarCobranca
        Return _servicoCobranca.RegistrarCobranca(dtoCobrancas)
    End Function
    Private Function ConsultarCobrancaTxId(consulta As IDTOConsulta) As IResultado Implements ICobrancaPixService.ConsultarCobrancaTxId
        Return _servicoCobranca.ConsultarCobrancaTxId(consulta)
    End Function
    Private Function ConsultarCobrancaPorPeriodo(consulta As IDTOConsulta) As IEnumerable(Of IResultado) Implements ICobrancaPixService.ConsultarCobrancaPorPeriodo
        ' Unlike the public ProcessarCobrancaPixPorPeriodo, this stores the results in
        ' _resultados, so after a call through the interface ObterResultado reads the period
        ' query's results.
        _resultados = _servicoCobranca.ConsultarCobrancaPorPeriodo(consulta)

        Return _resultados
    End Function
    Private Function ConsultarQrCode(consulta As IDTOConsulta) As IResultado Implements ICobrancaPixService.ConsultarQrCode
        Return _servicoCobranca.ConsultarQrCode(consulta)
    End Function
    ''' <summary>
    ''' Public and without a wrapper, so reprints are returned exactly as the service produces them.
    ''' </summary>
    Public Function ReimprimirCobrancaPix(txid As String) As IReimpressao Implements ICobrancaPixService.ReimprimirCobrancaPix
        Return _servicoCobranca.ReimprimirCobrancaPix(txid)
    End Function
    Private Function RegistrarWebhook(parametros As IDTOConsulta) As IResultado Implements ICobrancaPixService.RegistrarWebhook
        Return _servicoCobranca.RegistrarWebhook(parametros)
    End Function

    Private Function ExcluirWebhook(parametros As IDTOConsulta) As IResultado Implements ICobrancaPixService.ExcluirWebhook
        Return _servicoCobranca.ExcluirWebhook(parametros)
    End Function

    Private Function ConsultarWebhook(consulta As IDTOConsulta) As IResultado Implements ICobrancaPixService.ConsultarWebhook
        Return _servicoCobranca.ConsultarWebhook(consulta)
    End Function

    Private Function CancelarPixStatus(status As Integer, obra As String, numeroVenda As Integer,
                                       Empresa As Integer, tipoBusca As Integer, Optional TXID As String = Nothing) As IResultado Implements ICobrancaPixService.CancelarPixStatus

        ' Passes TXID on unchanged, including Nothing when the caller left it out.
        Return _servicoCobranca.CancelarPixStatus(status, obra, numeroVenda, Empresa, tipoBusca, TXID)
    End Function

    Private Function CancelandoPixDaVendaPorTipoBusca(obra As String, numeroVenda As Integer,
                                                      Empresa As Integer, status As Integer,
                                                      tipoBusca As Integer, Optional numeroParcela As Integer = Nothing,
                                                      Optional tipoParcela As String = "", Optional numParcGer As Integer = Nothing) As IResultado _
                                                                                            Implements ICobrancaPixService.CancelandoPixDaVendaPorTipoBusca
        Return _servicoCobranca.CancelandoPixDaVendaPorTipoBusca(obra, numeroVenda, Empresa, status, tipoBusca, numeroParcela, tipoParcela, numParcGer)
    End Function

    Private Function ProcessarRetornoCobrancasPixProUAU() As String Implements ICobrancaPixService.ProcessarRetornoCobrancasPixProUAU
        Return _servicoCobranca.ProcessarRetornoCobrancasPixProUAU()
    End Function

    Private Function EnvioArquivoCSR(empresa As Short, padraoCobranca As Integer, codigoBanco As Integer) As IResultado Implements ICobrancaPixService.EnvioArquivoCSR
        Return _servicoCobranca.EnvioArquivoCSR(empresa, padraoCobranca, codigoBanco)
    End Function

    Private Function ObterAccessToken(empresa As Short, padraoCobranca As Integer, codigoBanco As Integer) As IResultado Implements ICobrancaPixService.ObterAccessToken
        Return _servicoCobranca.ObterAccessToken(empresa, padraoCobranca, codigoBanco)
    End Function

    Private Function RenovacaoCertificado(empresa As Short, padraoCobranca As Integer, codigoBanco As Integer) As IResultado Implements ICobrancaPixService.RenovacaoCertificado
        Return _servicoCobranca.RenovacaoCertificado(empresa, padraoCobranca, codigoBanco)
    End Function

    ''' <summary>
    ''' Carries no Implements clause; the public ConverterCertificadoBase64 implements the interface
    ''' member and reaches the service through this method.
    ''' </summary>
    Private Function ConverterCertificado(caminho As String) As String
        Return _servicoCobranca.ConverterCertificadoBase64(caminho)
    End Function

    ''' <summary>
    ''' Like ConverterCertificado, a private helper called by the public interface implementation
    ''' above.
    ''' </summary>
    Private Function VerificarSeParcelaPropostaPossuiCobrancaPixAtiva(numeroProposta As Integer, numeroParcela As Integer, tipoParcela As String, numeroParcelaGeral As Integer) As Boolean
        Return _servicoCobranca.ParcelaPropostaPossuiCobrancaPixAtiva(numeroProposta, numeroParcela, tipoParcela, numeroParcelaGeral)
    End Function

    ''' <summary>
    ''' Overload of EnvioArquivoCSR with no access modifier, so it is Public; it takes the CSR and
    ''' token directly instead of looking them up by company and bank.
    ''' </summary>
    Function EnvioArquivoCSR(csr As String, token As String) As IResultado Implements ICobrancaPixService.EnvioArquivoCSR
        Return _servicoCobranca.EnvioArquivoCSR(csr, token)
    End Function

    Private Function GerarCertificado(CN As String, OU As String, L As String, ST As String, Token As String, empresa As Short, padraoCobranca As Integer, usrCad As String, codigoBanco As Integer) As IResultado Implements ICobrancaPixService.GerarCertificado
        Return _servicoCobranca.GerarCertificado(CN, OU, L, ST, Token, empresa, padraoCobranca, usrCad, codigoBanco)
    End Function

    Private Function RenovarCertificado(CN As String, OU As String, L As String, ST As String, Token As String, empresa As Short, padraoCobranca As Integer,
                                        usrCad As String, codigoBanco As Integer, clientSecret As String, certificadoCrt As String,
                                        certificadoVencido As Boolean) As IResultado Implements ICobrancaPixService.RenovarCertificado
        ' All twelve arguments, including codigoBanco, are forwarded in order, so the ITAU renewal
        ' wrapper's fixed code reaches the service unchanged.
        Return _servicoCobranca.RenovarCertificado(CN, OU, L, ST, Token, empresa, padraoCobranca, usrCad, codigoBanco, clientSecret, certificadoCrt, certificadoVencido)
    End Function
#End Region
End Class

End Namespace
