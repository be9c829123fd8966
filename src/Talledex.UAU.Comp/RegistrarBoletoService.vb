' Exposes online boleto registration to COM callers by forwarding each call to an inner
' RegistroBoletoOnLineService created in the constructor. The class also keeps a list of boletos
' that callers fill and read by index. Each registration copies the inner service's result into
' one RetornoBoleto instance that every call reuses, so a later registration overwrites the fields
' of the object an earlier call returned. A separate availability check limits bank "104" to hour
' windows in Brasília time.
Imports Talledex.UAU.BoletoRegistroOnLine.Registros
Imports Talledex.UAU.BoletoRegistroOnLine.Retornos
Imports Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface
Imports System.Runtime.InteropServices
Imports Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
<ComClass()>
Partial Public Class RegistrarBoletoService
    Implements IRegistroBoletoService
    Implements _RegistrarBoletoService
    Private _registroBoletoService As IRegistroBoletoService
    ''' <summary>
    ''' Created once in the constructor and refilled field by field on every registration rather
    ''' than replaced.
    ''' </summary>
    Dim _retornoBoleto As IRetorno

    Sub New()
        _registroBoletoService = New RegistroBoletoOnLineService
        _boletos = New List(Of DTOBoletoGenerico)
        _retornoBoleto = New RetornoBoleto
    End Sub

    Public Sub AddBoleto(boleto As IBoletoGenerico) Implements _RegistrarBoletoService.AddBoleto
        _boletos.Add(boleto)
    End Sub

    Public Function Quantidade() As Integer Implements _RegistrarBoletoService.Quantidade
        Return _boletos.Count
    End Function
    Public Function GetBoleto(indice As Integer) As DTOBoletoGenerico
        Return _boletos.Item(indice)
    End Function

    ''' <summary>
    ''' Any exception from the inner service is rethrown as a plain Exception whose text carries
    ''' only the original message.
    ''' </summary>
    Private Function IRegistroBoletoService_RegistrarBoletoOnLine(boletoGenerico As IBoletoGenerico) As IRetorno Implements IRegistroBoletoService.RegistrarBoletoOnLine
        Try
            Dim retorno = _registroBoletoService.RegistrarBoletoOnLine(boletoGenerico)
            _retornoBoleto.CodigoRetorno = retorno.CodigoRetorno
            _retornoBoleto.StatusRegistro = retorno.StatusRegistro
            _retornoBoleto.CodigoBarra = retorno.CodigoBarra
            _retornoBoleto.URLRetorno = retorno.URLRetorno
            _retornoBoleto.NossoNumero = retorno.NossoNumero
            _retornoBoleto.LinhaDigitavel = retorno.LinhaDigitavel
            _retornoBoleto.Mensagens = retorno.Mensagens
            _retornoBoleto.NomeArquivo = retorno.NomeArquivo
            _retornoBoleto.Logs = retorno.Logs
            _retornoBoleto.QRCode = retorno.QRCode
            Return _retornoBoleto
        Catch ex As Exception
            Throw New Exception($"Erro ao registrar o boleto. A mensagem retornada foi: {ex.Message}")
        End Try

    End Function
    ''' <summary>
    ''' Returns the shared _retornoBoleto, which was filled by the call just made.
    ''' </summary>
    Public Function RegistrarOnLine(boletoGenerico As IBoletoGenerico) As RetornoBoleto
        IRegistroBoletoService_RegistrarBoletoOnLine(boletoGenerico)
        Return _retornoBoleto
    End Function

    ''' <summary>
    ''' Only "104" gets a real check; "341" and any other code fall through and return True.
    ''' </summary>
    Function ServicoDisponivelAgora(codigoBanco As String, operacao As Integer) As Boolean Implements _RegistrarBoletoService.ServicoDisponivelAgora
        Select Case codigoBanco
            Case "104"
                Return RetornaDisponibilidadeCEF(operacao)
            Case "341" 'temporariamente

        End Select
        Return True
    End Function
    ''' <summary>
    ''' Operation 2 is always available; every other operation depends on the Brasília hour and on
    ''' the DataUtil result.
    ''' </summary>
    Private Function RetornaDisponibilidadeCEF(operacao As Integer)
        Dim tipoVencimento As New GERTIPOVENCIMENTO
        Dim dtAtual As DateTime = DateTime.UtcNow
        Dim fusocaoHorario = TimeZoneInfo.FindSystemTimeZoneById("E. South America Standard Time")
        ' The hour tests use this converted Brasília time, while DataUtil is given the machine's
        ' local DateTime.Now.
        Dim dataBrasilia = TimeZoneInfo.ConvertTimeFromUtc(dtAtual, fusocaoHorario)
        Select Case operacao
            Case 2 ' Inclusão Batch
                Return True
            Case Else
                'BATCH E SERVICO ONLINE
                If tipoVencimento.DataUtil(DateTime.Now, 0, 0, "") Then 'Se for dia util
                    ' Hour runs from 0 to 23, so 22 allows times up to 22:59; at 21:30 this branch
                    ' returns True but the 20 limit below returns False.
                    If dataBrasilia.Hour >= 8 And dataBrasilia.Hour <= 22 Then 'true = diaUtil
                        Return True
                    End If
                Else
                    If dataBrasilia.Hour >= 8 And dataBrasilia.Hour <= 20 Then 'false = fimSemana
                        Return True
                    End If
                End If
                Return False
        End Select
    End Function

    Sub AddInfoAutenticacao(clientId As String, clientSecret As String, urlAutenticacao As String, chaveBanco As String) Implements _RegistrarBoletoService.AddInfoAutenticacao, IRegistroBoletoService.AddInfoAutenticacao
        _registroBoletoService.AddInfoAutenticacao(clientId, clientSecret, urlAutenticacao, chaveBanco)
    End Sub
    Sub AddInfoAutenticacaoV2(clientId As String, clientSecret As String, certificadoBase64 As String, urlAutenticacao As String) Implements IRegistroBoletoService.AddInfoAutenticacaoV2, _RegistrarBoletoService.AddInfoAutenticacaoV2
        _registroBoletoService.AddInfoAutenticacaoV2(clientId, clientSecret, certificadoBase64, urlAutenticacao)
    End Sub


End Class
