Imports System.Text

''' <summary>
''' Collects the outcome of an operation: success and continue flags plus accumulated message lines.
''' A new instance starts with Sucesso and Continua False.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class ResultadoExecucao
  Public Enum TipoMensagemResultadoExecucao
    Informativa
    Confirmacao
    Alerta
    Sucesso
    Erro
  End Enum

  ''' <summary>Status_Proc of a measurement's installment link (ParcProcMedicao), as the process installment's StatusParc_proc it follows.</summary>
  Public Enum StatusMedicao As Byte
    Liquidado = 1
  End Enum

  ''' <summary>bytTipoTeste of ValidarStatusProcTipoFolha: 0 only the winner of the payroll type, 1 a winner and any loser of the type.</summary>
  Public Enum StatusProcessoGerdProc As Byte
    arquivoGerado = 0
    agrupadoGerarArquivo = 1
  End Enum

  Private tipoMensagemValue As TipoMensagemResultadoExecucao
  Public Property CampoValidado As String

  Public Property Tipo() As TipoMensagemResultadoExecucao
    Get
      Return tipoMensagemValue
    End Get
    Set(ByVal value As TipoMensagemResultadoExecucao)
      tipoMensagemValue = value
    End Set
  End Property

  Private sucessoValue As Boolean
  Public Property Sucesso() As Boolean
    Get
      Return sucessoValue
    End Get
    Set(ByVal value As Boolean)
      sucessoValue = value
    End Set
  End Property

  ''' <summary>
  ''' Recupera ou adiciona uma mensagem ao resultado da execução.
  ''' Para adicionar utilizar este metodo.
  ''' <example>
  ''' <code>variavelResult.Mensagem = "Mensagem Registrada"</code>
  ''' <code>variavelResult.Mensagem = "Mensagem Registrada 2"</code>
  ''' </example>
  ''' </summary>
  ''' <returns>String com as mensagens com a quebra de linha entre elas.
  ''' Exemplo.:
  ''' Mensagem Exemplo 1
  ''' Mensagem Exemplo 2
  ''' </returns>
  Public Property Mensagem() As String
    Get
      ' Messages are kept one per line. Only the leading and trailing spaces and line breaks of
      ' the whole text are trimmed, so inner line breaks remain.
      Return Me.ListaMensagens.ToString().TrimEnd(New Char() {ControlChars.Cr, ControlChars.Lf, " "c}).TrimStart(New Char() {ControlChars.Cr, ControlChars.Lf, " "c})
    End Get
    Set(ByVal value As String)
      ' Assigning appends rather than replaces, and null or empty values are ignored.
      ' LimparMensagem resets the text.
      Me.AddMensagem(value)
    End Set
  End Property

  ''' <summary>
  ''' Recupera a quantidade de mensagens registradas.
  ''' </summary>
  Public ReadOnly Property QuantidadeMensagens() As Integer
    Get
      ' Counts non-empty lines, so a message that contains its own line break counts as several.
      ' Text added with AddTexto merges into the adjacent line.
      Return (Me.ListaMensagens.ToString().Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Length)
    End Get
  End Property

  ''' <summary>
  ''' Recupera uma mensagem dentro de uma lista de mensagens, por posição.
  ''' 0 para primeira posição, 1 sendo a segunda, seguindo assim por diante.
  ''' </summary>
  ''' <param name="posicao">posição a ser procurada a lista de mensagens</param>
  ''' <returns>Toda mensagem localizada por string vazio</returns>
  Public Function MensagemPosicao(ByVal posicao As Short) As String
    ' Negative or out-of-range positions return an empty string rather than throwing. With two
    ' messages, position 2 returns "".
    If Me.QuantidadeMensagens = 0 Then
      Return String.Empty
    ElseIf posicao < 0 Then
      Return String.Empty
    End If

    Dim mensagens() As String = Me.ListaMensagens.ToString().Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

    If mensagens.Length = 0 Then
      Return String.Empty
    ElseIf mensagens.Length < posicao + 1 Then
      Return String.Empty
    End If

    Return mensagens(posicao)
  End Function


  ''' <summary>
  ''' Recupera ou adiciona uma mensagem ao resultado da execução.
  ''' Para adicionar utilizar este metodo.
  ''' <example>
  ''' <code>variavelResult.AddResultado(resultadoUsado)</code>
  ''' <code>variavelResult.AddResultado(resultadoUsado2, false)</code>
  ''' </example>
  ''' </summary>
  ''' <param name="Valor">Variável de retorno de um metodo a ser incluso em outro.</param>
  ''' <param name="TipoBasePrevalece">Caso seja Falso o tipo de informação será a 
  ''' variavel que foi enviada para o parâmetro. Caso seja True, o objeto atual
  ''' não terá o seu tipo de informação alterado.</param>
  Public Sub AddResultado(ByVal Valor As ResultadoExecucao, Optional ByVal TipoBasePrevalece As Boolean = True)
    ' Combined with AND, so a single failure makes the aggregate fail. Aggregating into a new
    ' instance stays False unless its flags are set to True first.
    Me.Sucesso = Me.Sucesso AndAlso Valor.Sucesso
    Me.Continua = Me.Continua AndAlso Valor.Continua

    If TipoBasePrevalece = False Then Me.Tipo = Valor.Tipo

    If String.IsNullOrEmpty(Valor.Mensagem) = False Then
      ' Goes through the Mensagem setter, so the other result's joined text is appended.
      Me.Mensagem = Valor.Mensagem
    End If
  End Sub

  Private continuaValue As Boolean
  Public Property Continua() As Boolean
    Get
      Return continuaValue
    End Get
    Set(ByVal value As Boolean)
      continuaValue = value
    End Set
  End Property

  Private Property ListaMensagens As New StringBuilder
  Public Sub AddMensagem(ByVal msg As String)
    If String.IsNullOrEmpty(msg) = False Then
      Me.ListaMensagens.AppendLine(msg)
    End If
  End Sub

  Public Sub AddTexto(ByVal msg As String)
    ' No line break is added, so the text joins the current line.
    Me.ListaMensagens.Append(msg)
  End Sub

  Public Sub LimparMensagem()
    Me.ListaMensagens.Clear()
  End Sub
End Class
