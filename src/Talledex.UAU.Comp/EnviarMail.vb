''' <summary>
''' Classe responsável por enviar o email com o servidor SMTP do cliente
''' </summary>
''' <remarks></remarks>
<ComClass()>
Public Class EnviarMail

  ''' <summary>
  ''' After the parameterless constructor, Inicializador must be called before EnviarEmail;
  ''' otherwise these blank instances are used.
  ''' </summary>
  Private Property EmailServidor As New EmailSmtpServidor
  Private Property EmailMensagem As New EmailMensagem

  Public Sub New()

  End Sub
  ''' <summary>
  ''' Responsável por inicializar a classe que enviará o e-mail
  ''' </summary>
  ''' <param name="servidor">Informações do servidor SMTP</param>
  ''' <param name="mensagem">Informações da mensagem</param>
  ''' <remarks></remarks>
  Public Sub New(ByVal servidor As EmailSmtpServidor, ByVal mensagem As EmailMensagem)
      Inicializador(servidor, mensagem)
  End Sub

  ''' <summary>
  ''' Responsável por inicializar a classe que enviará o e-mail
  ''' </summary>
  ''' <param name="servidor">Informações do servidor SMTP</param>
  ''' <param name="mensagem">Informações da mensagem</param>
  ''' <remarks></remarks>
  Public Sub Inicializador(ByVal servidor As EmailSmtpServidor, ByVal mensagem As EmailMensagem)
      ' Overwrites any display name already set on the message with the server's NomeRemetente.
      mensagem.NomeExibicaoRemetente = servidor.NomeRemetente
      EmailServidor = servidor
      EmailMensagem = mensagem
  End Sub

  ''' <summary>
  ''' Responsável por enviar o e-mail com o servidor SMTP do cliente
  ''' </summary>
  ''' <returns>booleano indicando a realização com sucesso</returns>
  ''' <remarks></remarks>
  Public Function EnviarEmail() As Boolean
      ' This runs outside the Try, so validation and build errors reach the caller as thrown.
      ' The method never returns False; any failure is an exception.
      Dim msgMime As Object = EmailMensagem.ObtemMensagem()
      Try
          EmailServidor.MontarSMTP_Enviar(msgMime)
      Catch ex As Exception
          Throw ex
      End Try
      Return True


  End Function


  Private Class EstruturaBaseEmail
      Public From As String
      Public Para As List(Of String) = New List(Of String)
      Public Cc As List(Of String) = New List(Of String)
      Public Cco As List(Of String) = New List(Of String)
      Public Subject As String
      Public Body As String
  End Class
End Class
