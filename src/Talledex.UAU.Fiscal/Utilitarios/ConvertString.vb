' Removes characters outside a whitelist of digits, ASCII letters, common accented Latin letters
' and caller-supplied extras, optionally folding accented letters to plain ones first. Each
' instance builds a 256-entry lookup table in its constructor. RemoveAcentos maps every character
' through that table, and RemoveCaracteresEspeciais runs this folding before a regex that deletes
' the rest. The shared RemoverCaracteresEspeciaisAcentos creates a new instance per call, so the
' table is rebuilt every time.
Imports System.Text
Imports System.Text.RegularExpressions
Namespace Utilitarios
    <ComClass()>
    Public Class ConvertString
        Implements IDisposable
        ''' <summary>Header: unicode character value.
        ''' </summary>
        Private ReadOnly s_Accents As Char()
        Public Shared Function RemoverCaracteresEspeciaisAcentos(ByVal Texto As String, Optional ByVal AceitaEspaco As Boolean = True, Optional ByVal SubtituirAcentos As Boolean = True, Optional ByVal CaraterAceito As String = "") As String
            Dim Conversor As New ConvertString
            Return Conversor.RemoveCaracteresEspeciais(Texto, AceitaEspaco, SubtituirAcentos, CaraterAceito)
        End Function
        Public Function RemoveCaracteresEspeciais(ByVal texto As String, ByVal aceitaEspaco As Boolean, ByVal substituiAcentos As Boolean, Optional ByVal CaraterAceito As String = "") As String
            Dim NewText As String = texto
            ' Null or empty input is returned as is, which also keeps RemoveAcentos from reading
            ' Length on Nothing.
            If String.IsNullOrEmpty(NewText) Then
                Return NewText
            End If
            If substituiAcentos Then
                NewText = RemoveAcentos(NewText)
            End If
            If aceitaEspaco Then
                ' CaraterAceito is pasted inside the character class unescaped, so it must only
                ' hold characters that are literal there; \s keeps spaces, tabs and line breaks.
                ' Example with defaults: "Ação #1!" folds to "Acao #1!" and the regex drops "#"
                ' and "!", giving "Acao 1".
                NewText = Regex.Replace(NewText, "[^0-9a-zA-ZéúíóáÉÚÍÓÁèùìòàÈÙÌÒÀõãñÕÃÑêûîôâÊÛÎÔÂëÿüïöäËYÜÏÖÄçÇ" & CaraterAceito & "\s]+?", String.Empty)
            Else
                ' Same class without \s, so whitespace is deleted too: the example above becomes
                ' "Acao1".
                NewText = Regex.Replace(NewText, "[^0-9a-zA-ZéúíóáÉÚÍÓÁèùìòàÈÙÌÒÀõãñÕÃÑêûîôâÊÛÎÔÂëÿüïöäËYÜÏÖÄçÇ" & CaraterAceito & "]+?", String.Empty)
            End If
            Return NewText
        End Function
        Public Function RemoveAcentos(ByVal text As String) As String
            Dim Buffer As New StringBuilder
            ' text must not be Nothing, since Length is read directly.
            Dim Length As Integer = text.Length - 1
            For I As Integer = 0 To Length
                ' Codes above 255 lie outside the table and pass through unchanged.
                If AscW(text.Chars(I)) <= 255 Then
                    Buffer.Append(s_Accents(AscW(text.Chars(I))))
                Else
                    Buffer.Append(text.Chars(I))
                End If
            Next I
            Return Buffer.ToString()
        End Function
        Private Function GetAccents() As Char()
            Dim Chars(255) As Char
            For I As Integer = 0 To 255
                ' The table starts as identity; the nested InlineAssignHelper chains below write
                ' one plain letter into several slots per statement, e.g. codes 224 to 228 all
                ' become "a".
                Chars(I) = ChrW(I)
            Next
            ' a
            Chars(225) = InlineAssignHelper(Chars(224), InlineAssignHelper(Chars(227), InlineAssignHelper(Chars(226), InlineAssignHelper(Chars(228), "a"c))))
            ' A
            Chars(193) = InlineAssignHelper(Chars(192), InlineAssignHelper(Chars(195), InlineAssignHelper(Chars(194), InlineAssignHelper(Chars(196), "A"c))))
            ' e
            Chars(233) = InlineAssignHelper(Chars(232), InlineAssignHelper(Chars(234), InlineAssignHelper(Chars(235), "e"c)))
            ' E
            Chars(201) = InlineAssignHelper(Chars(200), InlineAssignHelper(Chars(202), InlineAssignHelper(Chars(203), "E"c)))
            ' i
            Chars(237) = InlineAssignHelper(Chars(236), InlineAssignHelper(Chars(238), InlineAssignHelper(Chars(239), "i"c)))
            ' I
            Chars(205) = InlineAssignHelper(Chars(204), InlineAssignHelper(Chars(206), InlineAssignHelper(Chars(207), "I"c)))
            ' o
            Chars(243) = InlineAssignHelper(Chars(242), InlineAssignHelper(Chars(244), InlineAssignHelper(Chars(245), InlineAssignHelper(Chars(246), "o"c))))
            ' O
            Chars(211) = InlineAssignHelper(Chars(210), InlineAssignHelper(Chars(212), InlineAssignHelper(Chars(213), InlineAssignHelper(Chars(214), "O"c))))
            ' u
            Chars(250) = InlineAssignHelper(Chars(249), InlineAssignHelper(Chars(251), InlineAssignHelper(Chars(252), "u"c)))
            ' U
            Chars(218) = InlineAssignHelper(Chars(217), InlineAssignHelper(Chars(219), InlineAssignHelper(Chars(220), "U"c)))
            ' c
            Chars(231) = "c"c
            ' C
            Chars(199) = "C"c
            ' n
            Chars(241) = "n"c
            ' N
            Chars(209) = "N"c
            ' y
            Chars(255) = InlineAssignHelper(Chars(253), "y"c)
            ' Y
            Chars(221) = "Y"c
            ' Return result.
            Return Chars
        End Function
        ''' <summary>
        ''' Assigns through ByRef and returns the same value, which lets GetAccents chain several
        ''' assignments in one expression.
        ''' </summary>
        Private Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
            target = value
            Return value
        End Function
        ''' <summary>Initilalize.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' RemoveAcentos indexes this table, so it must be filled before any conversion call.
            s_Accents = GetAccents()
        End Sub


#Region " IDisposable Support "

        Private disposedValue As Boolean ' Para detectar chamadas redundantes

        ''' <summary>
        ''' Only records that Dispose ran; no resources are held or released.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then

            End If
            Me.disposedValue = True
        End Sub

        ' Este código foi adicionado pelo Visual Basic para implementar corretamente o padrão descartável.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Não altere este código. Coloque o código de limpeza acima entre Sub Dispose(ByVal disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region

    End Class
End Namespace
