' Collects the result of registering a boleto: a numeric status, a return code, the nosso número,
' the digitable line, the barcode, a return URL, a file name and a QR code. Two StringBuilders
' gather messages and logs line by line. The constructor creates both builders, so AddMensagem,
' Mensagem and Log work on a new object. Replacing Mensagens or Logs through their setters changes
' which buffer those methods use.
Imports System.Text

''' <summary>
''' Classe de dados dos arquivos de retorno, contendo informações com o númer do arquivo
''' e as mensagens de retorno para saber se a inclusão foi sucedida ou não.
''' </summary>
<ComClass()>
Public Class RetornoBoleto
    Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno

    Private _mensagens As StringBuilder
    Private _logs As StringBuilder
    Private _statusRegistro As Integer
    Private _codigoRetorno As String
    Private _nossoNumero As String
    Private _linhaDigitavel As String
    Private _codigoBarra As String
    Private _URLRetorno As String
    Private _NomeArquivo As String
    Private _QRCode As String

    ''' <summary>
    ''' Both builders must exist before AddMensagem, Mensagem or Log run, because those methods use
    ''' them directly.
    ''' </summary>
    Public Sub New()
        _mensagens = New StringBuilder
        _logs = New StringBuilder
    End Sub

    Public Property StatusRegistro As Integer Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.StatusRegistro
        Get
            Return _statusRegistro
        End Get
        Set(value As Integer)
            _statusRegistro = value
        End Set
    End Property

    Public Property CodigoRetorno As String Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.CodigoRetorno
        Get
            Return _codigoRetorno
        End Get
        Set(value As String)
            _codigoRetorno = value
        End Set
    End Property

    Public Property NossoNumero As String Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.NossoNumero
        Get
            Return _nossoNumero
        End Get
        Set(value As String)
            _nossoNumero = value
        End Set
    End Property

    Public Property LinhaDigitavel As String Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.LinhaDigitavel
        Get
            Return _linhaDigitavel
        End Get
        Set(value As String)
            _linhaDigitavel = value
        End Set
    End Property

    Public Property CodigoBarra As String Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.CodigoBarra
        Get
            Return _codigoBarra
        End Get
        Set(value As String)
            _codigoBarra = value
        End Set
    End Property

    Public Property URLRetorno As String Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.URLRetorno
        Get
            Return _URLRetorno
        End Get
        Set(value As String)
            _URLRetorno = value
        End Set
    End Property

    Public Property Mensagens As StringBuilder Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.Mensagens
        Get
            Return _mensagens
        End Get
        Set(value As StringBuilder)
            ' If this is set to Nothing, later calls to AddMensagem and Mensagem throw a
            ' NullReferenceException.
            _mensagens = value
        End Set
    End Property

    Public Sub AddMensagem(ByVal conteudo As String)
        ' Nothing and empty strings are skipped and add no blank line, but a string of only spaces
        ' still passes and becomes a line of its own.
        If Not String.IsNullOrEmpty(conteudo) Then
            ' AppendLine ends each message with Environment.NewLine, and Mensagem strips that
            ' ending from the last one.
            _mensagens.AppendLine(conteudo)
        End If
    End Sub

    Public Function Mensagem() As String
        ' Trims only trailing CR, LF and spaces. For example, on Windows AddMensagem("A") then
        ' AddMensagem("B") gives A CRLF B CRLF, and this returns A CRLF B, keeping the line break
        ' inside.
        Return _mensagens.ToString.TrimEnd(New Char() {ControlChars.Cr, ControlChars.Lf, " "c})
    End Function

    Public Property NomeArquivo As String Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.NomeArquivo
        Get
            Return _NomeArquivo
        End Get
        Set(value As String)
            _NomeArquivo = value
        End Set
    End Property

    Public Property Logs As StringBuilder Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.Logs
        Get
            Return _logs
        End Get
        Set(value As StringBuilder)
            _logs = value
        End Set
    End Property

    Public Function Log() As String
        ' Trims the same way as Mensagem: trailing CR, LF and spaces are removed, inner line
        ' breaks stay, and an empty builder gives an empty string.
        Return _logs.ToString.TrimEnd(New Char() {ControlChars.Cr, ControlChars.Lf, " "c})
    End Function

    Public Property QRCode As String Implements BoletoRegistroOnLine.Retornos.Interface.IRetorno.QRCode
        Get
            Return _QRCode
        End Get
        Set(value As String)
            _QRCode = value
        End Set
    End Property

End Class
