' Collects the outcome of an operation: success and continue flags, a message kind, the name of a
' validated field and a text buffer where messages pile up line by line. AddResultado folds
' another result into this one, so the results of several steps merge into one whose flags are
' true only when every merged flag was. ResultadoExecucaoResponse is a separate plain pair of a
' success flag and a message.
Imports System.Runtime.InteropServices
Imports System.Text

<ComClass()>
Public Class ResultadoExecucao

    Public Enum TipoMensagemResultadoExecucao
        Informativa
        Confirmacao
    End Enum

    Public Property CampoValidado As String

    Public Property Tipo As TipoMensagemResultadoExecucao

    Public Property Sucesso As Boolean

    Public Property Mensagem As String
        Get
            ' Trims the newline left by the last AppendLine, and any trailing spaces, so a single
            ' message reads back without a line end.
            Return ListaMensagens.ToString.TrimEnd(ControlChars.Cr, ControlChars.Lf, " "c)
        End Get
        Set(value As String)
            ' Setting appends instead of replacing, and null or empty values are dropped.
            AddMensagem(value)
        End Set
    End Property

    Public Sub AddResultado(Valor As ResultadoExecucao, Optional TipoBasePrevalece As Boolean = True)
        ' Sucesso and Continua start False, so unless the caller sets them True first, merging
        ' leaves them False whatever Valor holds.
        Sucesso = Sucesso AndAlso Valor.Sucesso
        Continua = Continua AndAlso Valor.Continua

        If TipoBasePrevalece = False Then
            Tipo = Valor.Tipo
        End If

        If String.IsNullOrEmpty(Valor.Mensagem) = False Then
            Mensagem = Valor.Mensagem
        End If

    End Sub

    Public Property Continua As Boolean

    Private Property ListaMensagens As New StringBuilder

    Public Sub AddMensagem(msg As String)
        If String.IsNullOrEmpty(msg) = False Then
            ListaMensagens.AppendLine(msg)
        End If
    End Sub

    ''' <summary>
    ''' Unlike AddMensagem, this adds no line end and accepts empty text, so the pieces join into
    ''' one line.
    ''' </summary>
    Public Sub AddTexto(msg As String)
        ListaMensagens.Append(msg)
    End Sub

    Public Sub LimparMensagem()
        ListaMensagens.Clear()
    End Sub

End Class

Public Class ResultadoExecucaoResponse
    Public Property sucesso As Boolean
    Public Property mensagem As String
End Class
