' Collects output text as an ordered list of string pieces and joins them when asked. Plain
' messages are added with line breaks. Error rows go through gerCalc.DevolveMensagensEmColunas
' with the column sizes and a 500 limit. The column-name header goes in once, before the first
' error row after each DefinaColunas call. A separate counter tracks error rows only.
Imports System.Collections.Generic
Imports System.Text

<ComClass()>
Public Class GerMensagem
  Implements IDisposable


#Region "Delclarações"

  Private nomesColunas As String
  Private tamanhoColunas As String
  Private Const TAMANHO_MAXIMO_POR_LINHA As Integer = 500
  Private quantidadeErros As Integer
  Private montouCabecalho As Boolean
  Private disposedValue As Boolean
  Private mensagemRetorno As New List(Of String)
  Private gerCalc As New GerCalculoFolha

#End Region

  Public Sub New()
    quantidadeErros = 0
  End Sub

  ''' <summary>
  ''' Call this before the first error row. Resetting the flag makes the next error row emit the
  ''' header again with these names and sizes.
  ''' </summary>
  Public Sub DefinaColunas(ByVal nomesPorPipe As String, ByVal tamanhosPorPontoVirgula As String)
    nomesColunas = nomesPorPipe
    tamanhoColunas = tamanhosPorPontoVirgula
    montouCabecalho = False
  End Sub

  ''' <summary>
  ''' Example: ("A", True) appends "A" and two line breaks, which leaves a blank line after it.
  ''' </summary>
  Public Sub AdicioneMensagem(ByVal mensagem As String, Optional ByVal espacamento As Boolean = False)
    mensagemRetorno.Add(mensagem)
    mensagemRetorno.Add(vbNewLine)
    If espacamento Then
      mensagemRetorno.Add(vbNewLine)
    End If
  End Sub

  Public Sub AdicioneMensagemErroPadraoUAU(ByVal dadosLinhaPorPipe As String)

    If Not montouCabecalho Then
      mensagemRetorno.Add(vbNewLine)
      mensagemRetorno.Add(gerCalc.DevolveMensagensEmColunas(nomesColunas, tamanhoColunas, TAMANHO_MAXIMO_POR_LINHA))
      montouCabecalho = True
    End If

    mensagemRetorno.Add(gerCalc.DevolveMensagensEmColunas(dadosLinhaPorPipe, tamanhoColunas, TAMANHO_MAXIMO_POR_LINHA))
    quantidadeErros += 1

  End Sub

  ''' <summary>
  ''' Joins the pieces in insertion order without clearing the list, so repeated calls return the
  ''' same accumulated text.
  ''' </summary>
  Public Function ObtenhaMensagemFinal() As String
    Dim StrB As New StringBuilder
    For Each str As String In mensagemRetorno
      StrB.Append(str)
    Next
    Return StrB.ToString
  End Function

  Public Function ObtenhaQuantidadeErros() As Integer
    Return quantidadeErros
  End Function

  Public Sub ZereQuantidadeErros()
    quantidadeErros = 0
  End Sub

  'IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    If Not Me.disposedValue Then
      If disposing Then
        ' After this, the other members reach a Nothing list or calculator.
        gerCalc = Nothing
        mensagemRetorno = Nothing
      End If
    End If
    Me.disposedValue = True
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
  End Sub

End Class
