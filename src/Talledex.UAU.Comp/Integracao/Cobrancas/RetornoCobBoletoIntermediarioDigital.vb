' Holds the result of a boleto issued through an intermediary, exposed to COM through
' IResultadoIntermediarioDto. Both message builders are created with the object, so producers can
' Append to Mensagens and NotificacaoDeErros at once. Mensagem gives a read-only, tidied text view
' of whatever Mensagens holds at the moment it is read.
Imports System.Runtime.InteropServices

Namespace Integracao.Cobrancas
    <ComClass()>
    Public Class RetornoCobBoletoIntermediarioDigital
        Implements Talledex.UAU.Dal.Interfaces.Dto.IResultadoIntermediarioDto

        Public Property Codigo As Integer Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.Codigo
        Public Property Sucesso As Boolean Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.Sucesso

        Private _mensagens As New System.Text.StringBuilder
        Private _mensagen As String
        Public Property Mensagem As String
            Get
                ' TrimEnd takes the characters CR, LF and space as a set and strips any run of
                ' them from the end. For example, "Falha A" & vbCrLf & "Falha B" & vbCrLf & " "
                ' becomes "Falha A" & vbCrLf & "Falha B", and inner line breaks are kept.
                Return _mensagens.ToString.TrimEnd(ControlChars.CrLf & " ")
            End Get
            Private Set(value As String)
                _mensagen = value
            End Set
        End Property
        ''' <summary>
        ''' Replacing the builder here also changes what Mensagem returns. Assigning Nothing makes a
        ''' later read of Mensagem throw.
        ''' </summary>
        Public Property Mensagens As System.Text.StringBuilder Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.Mensagens
            Get
                Return _mensagens
            End Get
            Set(value As System.Text.StringBuilder)
                _mensagens = value
            End Set
        End Property
        Private _notificacaoErros As New System.Text.StringBuilder
        Public Property NotificacaoDeErros As System.Text.StringBuilder Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.NotificacaoDeErros
            Get
                Return _notificacaoErros
            End Get
            Set(value As System.Text.StringBuilder)
                _notificacaoErros = value
            End Set
        End Property
        Public Property status As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.status

        Public Property nossonumero As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.nossonumero
        ''' <summary>
        ''' id_unico is a String here, while the direct-bank result types it as Integer, so values
        ''' moved between the two must be converted.
        ''' </summary>
        Public Property id_unico As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.id_unico
        Public Property linkBoleto As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.linkBoleto
        Public Property linhaDigitavel As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.linhaDigitavel
        Public Property banco_numero As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.banco_numero
        Public Property boleto_base64 As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.boleto_base64
        Public Property codigo_intermediario As Integer Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.codigo_intermediario
        Public Property codigo_de_barras As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.codigo_de_barras
        Public Property qrcode As String Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.qrcode

        Public Sub Dispose() Implements Dal.Interfaces.Dto.IResultadoIntermediarioDto.Dispose
            ' No finalizer is declared in this class, so the call only stops the runtime from
            ' running an inherited one. Nothing is released.
            GC.SuppressFinalize(Me)

        End Sub


    End Class
End Namespace
