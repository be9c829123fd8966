' Collects numbered messages during a save and keeps the first field reported in Controle.
' RetornaMensagem joins the messages under a header, or returns an empty string if none were
' added.
Imports System.Runtime.InteropServices

<ComClass()> _
Public Class ResultadoGravacaoProvDesc

    Private _Mensagens As List(Of String)
    Private _Controle As String

    Public Sub New()
    End Sub

    Public Property Controle() As String
        Get
            Return _Controle
        End Get
        Set(value As String)
            _Controle = value
        End Set
    End Property

    Public Sub AdicionaMensagem(Campo As String, Mensagem As String)
        If (IsNothing(_Mensagens)) Then
            _Mensagens = New List(Of String)
        End If

        ' VB's = treats Nothing as equal to an empty string, so an unset Controle takes the first
        ' Campo and later calls leave it alone.
        If (_Controle = String.Empty) Then
            _Controle = Campo
        End If

        _Mensagens.Add(String.Format("{0}º --> {1}", _Mensagens.Count + 1, Mensagem))
    End Sub

    Public Function RetornaMensagem() As String
        Dim Erro As String = ""

        If _Mensagens IsNot Nothing AndAlso _Mensagens.Count > 0 Then
            For Each Msg As String In _Mensagens
                Erro = Erro & Msg & vbCrLf
            Next
            Erro = "Ocorrências encontradas:" & vbCrLf & Erro
        End If
        Return Erro
    End Function

End Class
