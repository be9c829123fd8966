' Gathers the results of validating Reinf events: an XMLValidador created on first access, plus an
' error message, counters and an error flag exposed read-only. MontaMensagemErro appends one
' event's errors to the running message, headed by text the event itself supplies.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Modelo
Imports Talledex.UAU.Comp.Utilitarios.Web.XML

Namespace EFDREINF.Eventos.Modelo

    ''' <summary>Esta classe realiza a validação do evento REINF, 
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ValidadorEventos
        Private _ValidadorXML As XMLValidador
        Private _MensagemErro As String = String.Empty
        Private _QuantidadeErros As Integer = 0
        Private _QuantidadeProcessados As Integer = 0
        Private _ComErros As Boolean = False

        Public ReadOnly Property ValidadorXML() As XMLValidador
            Get
                ' Created on first read and reused afterwards by the same instance.
                If IsNothing(_ValidadorXML) Then
                    _ValidadorXML = New XMLValidador
                End If
                Return _ValidadorXML
            End Get
        End Property

        Public ReadOnly Property MensagemErro() As String
            Get
                Return _MensagemErro
            End Get
        End Property

        Public ReadOnly Property QuantidadeErros() As Integer
            Get
                Return _QuantidadeErros
            End Get
        End Property

        Public ReadOnly Property ComErros() As Boolean
            Get
                Return _ComErros
            End Get
        End Property

        Public ReadOnly Property QuantidadeProcessados() As Integer
            Get
                Return _QuantidadeProcessados
            End Get
        End Property

        Private Sub MontaMensagemErro(ByVal evento As EventoEFDReinf, ByVal listaErros As List(Of String))
            Try
                ' An empty list adds nothing, not even the header. With errors "A" and "B", the
                ' message grows by a line break, the header, then "A" and "B", each followed by
                ' vbCrLf.
                If listaErros.Count > 0 Then
                    _MensagemErro += vbCrLf
                    _MensagemErro += evento.RetornaCabecalhoMsgErro()
                    For Each strErro As String In listaErros
                        _MensagemErro += (strErro & vbCrLf)
                    Next
                End If
            Catch ex As Exception
                ' The Catch rethrows unchanged, so a Nothing list reaches the caller as a
                ' NullReferenceException.
                Throw
            End Try
        End Sub

    End Class

End Namespace
