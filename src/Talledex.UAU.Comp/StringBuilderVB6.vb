' Wraps a .NET StringBuilder in a COM-visible class so COM callers can build text. Each editing
' method changes the one buffer held in Texto and returns the same instance, so calls chain.
' RetornaString and Tamanho then read the result.
Imports System.Text

<ComClass()> _
Public Class StringBuilderVB6

    ''' <summary>
    ''' Created once in the constructor and never replaced; Clear empties it rather than allocating
    ''' a new one.
    ''' </summary>
    Private Property Texto As StringBuilder
    Public Sub New()
        Texto = New StringBuilder()
    End Sub

    ''' <summary>
    ''' Returning Me allows chaining, e.g. Append("a").Append("b").RetornaString() yields "ab".
    ''' </summary>
    Public Function Append(conteudo As String) As StringBuilderVB6
        Try
            Texto.Append(conteudo)
            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function AppendLine(conteudo As String) As StringBuilderVB6
        Try
            Texto.AppendLine(conteudo)
            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Indices outside the current text raise ArgumentOutOfRangeException from StringBuilder, and
    ''' the Catch rethrows it unchanged.
    ''' </summary>
    Public Function Remove(startIndex As Integer, length As Integer) As StringBuilderVB6
        Try
            Texto.Remove(startIndex, length)
            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Replace(oldChar As Char, newChar As Char) As StringBuilderVB6
        Try
            Texto.Replace(oldChar, newChar)
            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Clear() As StringBuilderVB6
        Try
            Texto.Clear()
            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Insert(index As Integer, value As String) As StringBuilderVB6
        Try
            Texto.Insert(index, value)
            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaString() As String
        Try
            Return (Texto.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function EstahVazio() As Boolean
        Return Texto.Length = 0
    End Function

    Public Function Tamanho() As Integer
        Return (Texto.Length)
    End Function

End Class
