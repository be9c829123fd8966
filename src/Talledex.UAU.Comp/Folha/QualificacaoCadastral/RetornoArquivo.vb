Namespace Folha.QualificacaoCadastral
<System.Runtime.InteropServices.ComVisible(False)> _
Public MustInherit Class RetornoArquivo

#Region "Membros"
    ''' <summary>
    ''' Tipo do arquivo processado/rejeitado/enviado
    ''' </summary>
    ''' <remarks></remarks>
    Protected _TipoArquivo As TipoArquivo
    ''' <summary>
    ''' Linha do arquivo exportado
    ''' </summary>
    ''' <remarks></remarks>
    Protected _MensagemRetorno As String
    ''' <summary>
    ''' Retorna mensagem de erro encontrada no arquivo retorno
    ''' </summary>
    ''' <remarks></remarks>
    Protected _Mensagem As String
    ''' <summary>
    ''' Retorna situação da validação do arquivo
    ''' </summary>
    ''' <remarks></remarks>
    Protected _Sucesso As Boolean

#End Region

#Region "Propridades"
    Public MustOverride ReadOnly Property ListagemRetorno() As List(Of CampoRetorno)

    Public ReadOnly Property Sucesso() As Boolean
        Get
            Return _Sucesso
        End Get
    End Property
    Public ReadOnly Property Mensagem() As String
        Get
            Return _Mensagem
        End Get
    End Property
#End Region

#Region "Métodos"
    Public Function GetCampoPorPosicao(ByVal Index As Integer) As CampoRetorno
        ' List.Find returns a default CampoRetorno, with Nothing as Listagem, when no column has
        ' this position.
        Return ListagemRetorno.Find(Function(item As CampoRetorno) item.Posicao = Index)
    End Function
    Public Function GetMensagem(ByVal Index As Integer, ByVal Valor As Integer) As String
        Return Me.GetCampoPorPosicao(Index).Mensagem(Valor)
    End Function
    ''' <summary>
    ''' Processa string da linha e cria a mensagem de retorno
    ''' </summary>
    Public Sub ProcessaMensagemRetorno()
        Dim Mensagem As String = String.Empty

        ' A blank return leaves Sucesso and Mensagem unchanged.
        If Trim(_MensagemRetorno) <> String.Empty Then
            Dim msgsecundaria() As String = Split(_MensagemRetorno, ";")
            Dim _msg As String

            ' The column position must equal CampoRetorno.Posicao. Only the first character of
            ' each field is read as the code, so "12" counts as 1, and an empty field throws.
            ' Example: "0;2;0" adds message 2 of column 1.
            For _column As Integer = 0 To msgsecundaria.Length - 1
                _msg = CStr(CStr(msgsecundaria(_column)).First)
                If CInt(_msg) > 0 Then
                    _Sucesso = False
                    Mensagem &= Me.GetMensagem(_column, CInt(_msg)) & ControlChars.CrLf
                End If
            Next
            If Not _Sucesso Then _Mensagem = Mensagem
        End If
    End Sub
#End Region


End Class
End Namespace
