Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace Utilitarios
''' <summary>
''' Classe para tratar operações com ExpressaoRegular
''' </summary>
<ComVisible(True), ComClass("8D85AC8F-B8E8-4B30-AF4E-1F87974E1984", "CB95622A-B321-45AE-BAF8-49C188D939F6", "EB9F3281-6FE3-4C66-B4C7-57E42CC13D1E")>
Public Class ExpressaoRegular

    ''' <summary>
    ''' Metodo para validar expressão regular
    ''' </summary>
    ''' <param name="texto">Texto que deseja validar</param>
    ''' <param name="expressaoRegular">Expressao regular no formato de string</param>
    ''' <returns>Retorna verdadeiro para texto valido ou falso para invalido</returns>
    Public Function ValidaTexto(ByVal texto As String, ByVal expressaoRegular As String) As Boolean
      'https://msdn.microsoft.com/en-us/library/az24scfc(v=vs.110).aspx
      Try
        ' The pattern is parsed on every call; an invalid pattern throws ArgumentException to the
        ' caller.
        Dim er As Regex = New Regex(expressaoRegular)
        ' The match is unanchored, so "\d" matches "ab1"; checking the whole text needs ^ and $ in
        ' the pattern.
        Return er.IsMatch(texto)
      Catch ex As Exception
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Retorna as incidencias de padrões de valores conforme a expressão regular
    ''' </summary>
    ''' <param name="texto">Variado as serem aplicados a expressao</param>
    ''' <param name="expressaoRegular">Cadeia string em formato de expressao regular</param>
    ''' <returns>Coleção de valores que combinam com expressao regular</returns>
    Public Function RetornaCombinacaoRegex(ByVal texto As String, ByVal expressaoRegular As String) As String()
      Try
        Dim er As Regex = New Regex(expressaoRegular)
        Dim retornoFinal As List(Of String) = New List(Of String)
        ' Matches are non-overlapping, left to right. No match gives an empty array, and
        ' zero-length matches add "" entries, e.g. two for "a*" on "b".
        Dim lstInvalidas As MatchCollection = er.Matches(texto)
        For Each expressaoEncontrada As Match In lstInvalidas
          retornoFinal.Add(expressaoEncontrada.Value)
        Next
        Return retornoFinal.ToArray()
      Catch ex As Exception
        Throw
      End Try
    End Function

  End Class

End Namespace
