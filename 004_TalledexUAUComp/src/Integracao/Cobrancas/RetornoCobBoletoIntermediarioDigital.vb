Imports System.Runtime.InteropServices

Namespace Integracao.Cobrancas
    ''' <summary>
    ''' The COM interface is generated from the public members, so renaming or reordering them
    ''' affects COM callers.
    ''' </summary>
    <ComClass()>
    Public Class RetornoCobBoletoIntermediarioDigital
        Implements Talledex.UAU.Dal.Interfaces.Dto.IResultadoIntermediarioDto

        Public Property Codigo As Integer Implements Dal.Interfaces.Dto.IResultadoIntermediario.Codigo
        Public Property Sucesso As Boolean Implements Dal.Interfaces.Dto.IResultadoIntermediario.Sucesso

        ''' <summary>
        ''' Both builders start empty, so callers can append without assigning one first.
        ''' </summary>
        Private _mensagens As New System.Text.StringBuilder
        Private _mensagen As String
        Public Property Mensagem As String Implements Dal.Interfaces.Dto.IResultadoIntermediario.Mensagem
            Get
                ' Joins the accumulated messages and drops any trailing CR, LF or space
                ' characters. For example, "Falha" & vbCrLf & " " becomes "Falha".
                Return _mensagens.ToString.TrimEnd(ControlChars.CrLf & " ")
            End Get
            Private Set(value As String)
                _mensagen = value
            End Set
        End Property
        Public Property Mensagens As System.Text.StringBuilder Implements Dal.Interfaces.Dto.IResultadoIntermediario.Mensagens
            Get
                Return _mensagens
            End Get
            Set(value As System.Text.StringBuilder)
                ' Mensagem calls ToString on this builder, so assigning Nothing makes Mensagem
                ' throw.
                _mensagens = value
            End Set
        End Property
        Private _notificacaoErros As New System.Text.StringBuilder
        Public Property NotificacaoDeErros As System.Text.StringBuilder Implements Dal.Interfaces.Dto.IResultadoIntermediario.NotificacaoDeErros
            Get
                Return _notificacaoErros
            End Get
            Set(value As System.Text.StringBuilder)
                _notificacaoErros = value
            End Set
        End Property
        Public Property status As String

        Public Property nossonumero As String
        Public Property id_unico As String
        Public Property linkBoleto As String
        Public Property linhaDigitavel As String
        Public Property banco_numero As String
        Public Property boleto_base64 As String
        Public Property codigo_intermediario As Integer
        Public Property codigo_de_barras As String
        Public Property qrcode As String

        Public Sub Dispose() Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.Dispose
            ' Tells the garbage collector not to run a finalizer for this instance once Dispose
            ' has been called.
            GC.SuppressFinalize(Me)

        End Sub


    End Class
End Namespace
