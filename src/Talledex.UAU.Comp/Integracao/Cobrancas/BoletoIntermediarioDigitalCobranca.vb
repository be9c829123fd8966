' Wraps an ICobrancaBoletoService behind a COM-visible, stateful API that returns results one
' element at a time by index. Charges are queued with AdicionarCobranca, and Registrar sends the
' whole queue to the service in one call. The registration results are then read through
' QuantidadeResultado and ObterResultado. The payment listing and the listing of boletos without a
' QR code both fill one shared list. QuantidadeResultadoCobranca, ObterResultadoCobranca and
' ObterResultadoBoletoSemQrCode all read that list, so the listing call must come before them. The
' remaining public methods pass their arguments straight to the service and return its answer
' unchanged.
Imports System.Net.Http
Imports Talledex.UAU.Cobranca.Services.Modelos
Imports Talledex.UAU.Cobranca.Services.Servicos
Imports Talledex.UAU.Cobranca.Services.Tools
Imports Talledex.UAU.Comp.DTOs.Cobrancas
Imports Talledex.UAU.Dal.Contracts.Services
Imports Talledex.UAU.Dal.Interfaces.Dto
Namespace Integracao.Cobrancas
<ComClass()>
Partial Public Class BoletoIntermediarioDigitalCobranca
    ''' <summary>
    ''' Service shared by every call on this instance; the constructor creates it as a
    ''' CobrancaBoletoIntermediarioService.
    ''' </summary>
    Private _servicoBoletoIntermediario As ICobrancaBoletoService
    ''' <summary>
    ''' Queue of charges to register. AdicionarCobranca fills it, Registrar reads it, and only
    ''' RemoverCobrancas empties it.
    ''' </summary>
    Private _cobrancas As List(Of DTOBoletoDigital)
    ''' <summary>
    ''' Holds the last single result. Both ObterResultado and CredenciarContaParaRecebimento
    ''' overwrite it.
    ''' </summary>
    Private _retorno As IResultadoIntermediarioDto
    ''' <summary>
    ''' Results of the last Registrar call, read by index through ObterResultado.
    ''' </summary>
    Private _resultados As IEnumerable(Of IResultadoIntermediarioDto)
    Private _resultadosCobranca As List(Of RespostaCobrancaBoletoDigital)
    ''' <summary>
    ''' Rows of the last payment or QR-code listing, read by index. Each listing call replaces the
    ''' whole list.
    ''' </summary>
    Private _resultadosBoletos As List(Of RespostaPJBankTransacao)
    ''' <summary>
    ''' Used only to build the text line in ObterResultadoCobranca.
    ''' </summary>
    Dim boletoDigitalCobranca As New BoletoDigitalCobranca

    Public Sub New()
        _servicoBoletoIntermediario = New CobrancaBoletoIntermediarioService()
        _retorno = New RetornoCobBoletoIntermediarioDigital()
        ' Starts empty, so QuantidadeResultado returns 0 before any Registrar call.
        _resultados = New List(Of RetornoCobBoletoIntermediarioDigital)()
        _cobrancas = New List(Of DTOBoletoDigital)()
    End Sub

    Public Function QuantidadeResultado() As Integer
        Try
            If _resultados Is Nothing Then
                Return 0
            End If
            Return _resultados.Count
        Catch ex As Exception

            ' Rethrows the same exception with its stack trace intact; nothing is handled here.
            Throw
        End Try
    End Function

    Public Function ObterResultado(indice As Integer) As RetornoCobBoletoIntermediarioDigital
        Dim dto As New RetornoCobBoletoIntermediarioDigital
        Try
            ' indice is zero-based and must be from 0 to QuantidadeResultado() - 1. Outside that
            ' range ElementAtOrDefault yields Nothing, and the field reads below then fail.
            _retorno = _resultados.ElementAtOrDefault(indice)
            dto.Codigo = _retorno.Codigo
            dto.status = _retorno.status
            dto.Sucesso = _retorno.Sucesso
            dto.Mensagens = _retorno.Mensagens
            dto.id_unico = _retorno.id_unico
            dto.linhaDigitavel = _retorno.linhaDigitavel
            dto.nossonumero = _retorno.nossonumero
            dto.linkBoleto = _retorno.linkBoleto
            dto.banco_numero = _retorno.banco_numero
            dto.codigo_intermediario = _retorno.codigo_intermediario
            dto.codigo_de_barras = _retorno.codigo_de_barras
            ' The QR code is always blank in registration results; QR data is read through
            ' ObterResultadoBoletoSemQrCode instead.
            dto.qrcode = ""
            Return dto
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CredenciarContaParaRecebimento(parametros As ICredenciamentoContaDto) As IResultadoIntermediarioDto
        Dim validacao As New RetornoCobBoletoIntermediarioDigital
        ' The full service result is kept in _retorno, but only the success flag and messages are
        ' passed back to the caller.
        _retorno = _servicoBoletoIntermediario.CredenciarConta(parametros)
        validacao.Sucesso = _retorno.Sucesso
        validacao.Mensagens = _retorno.Mensagens

        Return validacao
    End Function

    Public Sub AdicionarCobranca(cobranca As DTOBoletoDigital)
        ' There is no check for duplicates, so adding the same charge twice sends it twice on
        ' Registrar.
        _cobrancas.Add(cobranca)
    End Sub

    Public Sub RemoverCobrancas()
        _cobrancas.Clear()
    End Sub

    Public Function ObterBase64Boleto(url As String) As String
        Return ConverterLinkBoletoBase64(url)
    End Function

    Public Sub Registrar()
        Try
            ' Sends every queued charge in one call. The queue is not cleared afterwards, so call
            ' RemoverCobrancas before building the next batch, or the earlier charges are sent
            ' again.
            _resultados = RegistrarCobranca(_cobrancas)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ProcessarRetornoProUAU(configuracao As IConfigRetornoCobrancaDto) As String
        Dim validacao As String

        validacao = ProcessarRetornoCobrancasIntermediarioProUAU(configuracao)

        Return validacao
    End Function
    Public Function ConsultarCobrancaIntermediario(consulta As IConsultaCobIntermediarioDto, configRetornoCobranca As IConfigRetornoCobrancaDto) As IResultadoIntermediarioDto
        Return _servicoBoletoIntermediario.ConsultarCobrancaIntermediario(consulta, configRetornoCobranca)
    End Function

    Public Function ListarPagamentosIntermediario(empresa As Short, padraoCobranca As Integer, codigoIntermediario As Short, buscarPago As Boolean, dataInicial As Date, dataFinal As Date)
        Try

            ' This overwrites the same list that ListarBoletosSemQrCOde fills, so the most recent
            ' listing decides what the indexed reads return. The stored list is also returned to
            ' the caller.
            _resultadosBoletos = ConsultarPagamentosIntermediarioDigital(empresa, padraoCobranca, codigoIntermediario, buscarPago, dataInicial, dataFinal)

            Return _resultadosBoletos

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ListarBoletosSemQrCOde(empresa As Short, padraoCobranca As Integer, codigoIntermediario As Short, buscarPago As Boolean, dataInicial As Date, dataFinal As Date)
        Try

            ' This fills _resultadosBoletos for ObterResultadoBoletoSemQrCode, replacing any
            ' earlier payment listing.
            _resultadosBoletos = ConsultarBoletosSemQrCode(empresa, padraoCobranca, codigoIntermediario, buscarPago, dataInicial, dataFinal)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Function QuantidadeResultadoCobranca() As Integer
        Try
            ' The list is Nothing until the first listing call, and this returns 0 in that case.
            If _resultadosBoletos Is Nothing Then
                Return 0
            End If
            Return _resultadosBoletos.Count
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Function ObterResultadoCobranca(indice As Integer) As DTORetornoCobDigital

        Dim dto As New RespostaCobrancaBoletoDigital
        Dim dtoCobDigital As New DTORetornoCobDigital
        Dim dtoRetorno As New DTORetornoCobDigital
        Try

            'arrumar vlr
            If _resultadosBoletos(indice).valor_tarifa = "" Then
                _resultadosBoletos(indice).valor_tarifa = 0
            End If
            dtoCobDigital = New DTORetornoCobDigital


            dtoCobDigital.boletoId = _resultadosBoletos(indice).id_unico
            dtoCobDigital.identificadorBoleto = _resultadosBoletos(indice).id_unico
            dtoCobDigital.bancoNumero = _resultadosBoletos(indice).banco_numero
            dtoCobDigital.upload_id = 0
            dtoCobDigital.codigo_de_barras = String.Empty
            dtoCobDigital.tipo_de_captura = String.Empty
            dtoCobDigital.agencia_remetente = String.Empty
            dtoCobDigital.centro_processador = String.Empty
            ' InvariantCulture reads "." as the decimal separator, so "1234.56" becomes 1234.56
            ' whatever the machine's culture is.
            dtoCobDigital.valor_pago = Convert.ToDouble(_resultadosBoletos(indice).valor_pago, System.Globalization.CultureInfo.InvariantCulture)
            dtoCobDigital.ispb_instituicao_recebedora = String.Empty
            dtoCobDigital.ispb_instituicao_favorecida = String.Empty
            dtoCobDigital.tipo_de_documento = String.Empty
            ' Both timestamps are taken at each call, so two reads of the same index give
            ' different times.
            dtoCobDigital.criado_em = Date.Now
            dtoCobDigital.atualizado_em = Date.Now
            dtoCobDigital.conta_bancaria = String.Empty
            dtoCobDigital.nosso_numero = _resultadosBoletos(indice).nosso_numero
            dtoCobDigital.uso_da_empresa = String.Empty
            dtoCobDigital.nomeClinete = _resultadosBoletos(indice).pagador
            ' The credit date becomes the conciliation date, and the payment date becomes the
            ' movement date.
            dtoCobDigital.dataConciliacao = _resultadosBoletos(indice).data_credito.FormatarStringParaDatetimePJBank
            dtoCobDigital.data_de_movimentacao = _resultadosBoletos(indice).data_pagamento.FormatarStringParaDatetimePJBank
            dtoCobDigital.flagIntermediarioDigital = True
            dtoCobDigital.valorTarifaIntermediario = Convert.ToDouble(_resultadosBoletos(indice).valor_tarifa, System.Globalization.CultureInfo.InvariantCulture)
            dtoCobDigital.valorTitulo = Convert.ToDouble(_resultadosBoletos(indice).valor_original, System.Globalization.CultureInfo.InvariantCulture)
            ' The line is built from the DTO filled above, so this must stay the last assignment.
            ' The result is prefixed with "1" and a space.
            dtoCobDigital.convertDtoLinha = "1" & " " & boletoDigitalCobranca.MontaLinhaArquivo(dtoCobDigital)

            Return dtoCobDigital

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ObterResultadoBoletoSemQrCode(indice As Integer) As RetornoCobBoletoIntermediarioDigital
        Dim dtoRetorno As New RetornoCobBoletoIntermediarioDigital
        Try

            ' Only these three fields are copied, and they are meaningful after
            ' ListarBoletosSemQrCOde has filled the list.
            dtoRetorno.qrcode = _resultadosBoletos(indice).qrcode
            dtoRetorno.id_unico = _resultadosBoletos(indice).id_unico
            dtoRetorno.nossonumero = _resultadosBoletos(indice).nosso_numero
            Return dtoRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Like the other private helpers below, this only forwards its arguments to the service.
    ''' </summary>
    Private Function ConsultarPagamentosIntermediarioDigital(empresa As Short, padraoCobranca As Integer, codigoIntermediario As Short, buscarPago As Boolean, dataInicial As Date, dataFinal As Date) As IEnumerable(Of IRetornoBoletoIntermediarioDto)
        Return _servicoBoletoIntermediario.ConsultarPagamentosIntermediarioDigital(empresa, padraoCobranca, codigoIntermediario, buscarPago, dataInicial, dataFinal)
    End Function

    Private Function CredenciarConta(dtoCredenciamento As ICredenciamentoContaDto) As IResultadoIntermediarioDto
        Return _servicoBoletoIntermediario.CredenciarConta(dtoCredenciamento)
    End Function

    Private Function RegistrarCobranca(dtoCobrancas As IEnumerable(Of IBoletoGenericoDto)) As IEnumerable(Of IResultadoIntermediarioDto)
        Return _servicoBoletoIntermediario.RegistrarCobranca(dtoCobrancas)
    End Function

    Private Function ConverterLinkBoletoBase64(url As String) As String
        Return _servicoBoletoIntermediario.ConverterLinkBoletoBase64(url)
    End Function

    Private Function ProcessarRetornoCobrancasIntermediarioProUAU(dtoConfigRetorno As IConfigRetornoCobrancaDto) As String
        Return _servicoBoletoIntermediario.ProcessarRetornoCobrancasIntermediarioProUAU(dtoConfigRetorno)
    End Function

    Public Function CarregarInformacoesCredenciamento(dtoCredenciamento As ICredenciamentoContaDto) As IBoletoIntermediarioDigitalDto
        Return _servicoBoletoIntermediario.CarregarInformacoesCredenciamento(dtoCredenciamento)
    End Function

    Public Function CancelarIntermediario(dtoCobrancas As IEnumerable(Of ICancelamentoIntermediarioDto)) As IEnumerable(Of IResultadoIntermediarioDto)
        Return _servicoBoletoIntermediario.CancelarIntermediario(dtoCobrancas)
    End Function

    ''' <summary>
    ''' empresa is an Integer here, so the Short passed by ListarBoletosSemQrCOde widens without
    ''' loss.
    ''' </summary>
    Public Function ConsultarBoletosSemQrCode(empresa As Integer, padraoCobranca As Integer, codigoIntermediario As Short, buscarPago As Boolean, dataInicial As Date, dataFinal As Date) As IEnumerable(Of IRetornoBoletoIntermediarioDto)
        Return _servicoBoletoIntermediario.ConsultarBoletosSemQrCode(empresa, padraoCobranca, codigoIntermediario, buscarPago, dataInicial, dataFinal)
    End Function
    ''' <summary>
    ''' The dates are taken as strings and passed to the service unchanged.
    ''' </summary>
    Public Function ConsultarBoletosPeriodoIntermediarioDigital(empresa As Integer, padraoCob As Integer, dataInicial As String, dataFinal As String, buscarPago As Boolean) As IEnumerable(Of IRetornoBoletoIntermediarioDto)
        Return _servicoBoletoIntermediario.ConsultarBoletosPeriodoIntermediarioDigital(empresa, padraoCob, dataInicial, dataFinal, buscarPago)
    End Function


End Class
End Namespace
