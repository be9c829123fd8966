' Escapes the five XML special characters in a string by matching each one with a character class
' and replacing it with the entity from the dictionary built in the constructor. Dicionario calls
' this for Texto column values.
Imports System.Text.RegularExpressions
Namespace Utilitarios.Dicionario.Item
Public Class ESocialEscapeXML

    Private dicionary As New Dictionary(Of String, String)

    Public Sub New()

        dicionary.Add(">", "&gt;")
        dicionary.Add("<", "&lt;")
        dicionary.Add("&", "&amp;")
        dicionary.Add(Chr(34), "&quot;")
        dicionary.Add("'", "&apos;")

    End Sub

    Function Escape(valor As String) As String

        ' The lazy +? makes each match one character, so every match is a dictionary key: "a<b"
        ' becomes "a&lt;b".
        Return Regex.Replace(valor _
                          , "[><&'" & Chr(34) & "]+?" _
                          , New MatchEvaluator(AddressOf Match))


    End Function

    ''' <summary>
    ''' Returns the dictionary's entity for the matched character, or the matched text unchanged
    ''' when it has no entry.
    ''' </summary>
    Private Function Match(key As Match) As String

        If dicionary.ContainsKey(key.ToString()) Then

            Return dicionary(key.ToString)

        Else

            Return key.ToString

        End If

    End Function

End Class
End Namespace
