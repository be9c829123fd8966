' Checks whether a value occurs in a text. It does this either as an exact item of a delimited
' list, or by matching the regex group values of the value against each regex match in the text.
Imports System.Text.RegularExpressions

Namespace Utilitarios.Texto
    <ComClass()>
    Public Class UtilTexto
        Public Function EstahContido(valor As String, texto As String, separador As String) As Boolean
            ' Only the first character of separador splits the text, and an item must equal valor
            ' exactly and case-sensitively, so "b" in "a;b;c" with ";" gives True.
            Return texto.Split(CType(separador, Char)).Contains(valor)
        End Function

        Public Function EstahContidoRegex(valor As String, texto As String, padrao As String, grupos As String) As Boolean

            Try
                Dim regex As Regex = New Regex(padrao)
                Dim mOrigem As Match
                Dim mTarget As Match

                Dim origem As String = String.Empty
                Dim target As String = String.Empty

                If String.IsNullOrEmpty(valor) OrElse String.IsNullOrEmpty(texto) Then
                    Return False
                End If
                mOrigem = regex.Match(valor)
                mTarget = regex.Match(texto)

                ' The key joins each listed group's value, each followed by "|". Groups "a|b"
                ' capturing 1 and 2 give "1|2|". If valor does not match, the key stays empty and
                ' never equals a text key, which always holds a "|".
                If mOrigem.Success Then
                    For Each grupo As String In grupos.Split("|"c)
                        origem += mOrigem.Groups(grupo).Value & "|"
                    Next
                End If

                If mTarget.Success Then
                    Do
                        For Each grupo As String In grupos.Split("|"c)
                            target += mTarget.Groups(grupo).Value & "|"
                        Next

                        If origem.Equals(target) Then
                            Return True
                        End If

                        target = ""

                        mTarget = mTarget.NextMatch()
                    Loop While (mTarget.Success)

                End If

                Return False

            Catch ex As Exception
                Throw
            End Try

        End Function
    End Class
End Namespace
