' Strips characters from text for plain-text use. It can first fold Latin-1 accented letters to
' their base letters, then it removes everything outside a whitelist of letters, digits and,
' optionally, spaces. Folding uses a 256-entry table built for each instance at construction, so
' the Shared entry point creates a new instance, and a new table, on every call.
Imports System
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Utilitarios.Texto
<Global.Microsoft.VisualBasic.ComClass()>
Public Class ConvertString
    Implements IDisposable

    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' Indexed by character code: each code from 0 to 255 maps to its replacement, which is the
    ''' character itself except for the accented letters set in GetAccents.
    ''' </summary>
    Private ReadOnly s_Accents As Char() = GetAccents()

    Public Sub New()
    End Sub

    Public Shared Function RemoverCaracteresEspeciaisAcentos(ByVal Texto As String, Optional ByVal AceitaEspaco As Boolean = True, Optional ByVal SubtituirAcentos As Boolean = True, Optional ByVal CaraterAceito As String = "") As String
        Dim convert As New ConvertString()
        Return convert.RemoveCaracteresEspeciais(Texto, AceitaEspaco, SubtituirAcentos, CaraterAceito)
    End Function

    ''' <summary>
    ''' Null or empty text comes back unchanged. With the defaults, "Olá, João!" folds to "Ola,
    ''' Joao!", then the comma and "!" are removed, giving "Ola Joao"; with CaraterAceito "," the
    ''' comma stays. CaraterAceito is placed unescaped inside the character class, so ']', '\' or
    ''' '-' act as regex syntax there.
    ''' </summary>
    Public Function RemoveCaracteresEspeciais(ByVal texto As String, ByVal aceitaEspaco As Boolean, ByVal substituiAcentos As Boolean, Optional ByVal CaraterAceito As String = "") As String
        Dim aux As String = texto
        If String.IsNullOrEmpty(aux) Then
            Return aux
        End If
        If substituiAcentos Then : aux = RemoveAcentos(aux) : End If
        If aceitaEspaco Then
            aux = Regex.Replace(aux, "[^0-9a-zA-ZéúíóáÉÚÍÓÁèùìòàÈÙÌÒÀõãñÕÃÑêûîôâÊÛÎÔÂëÿüïöäËYÜÏÖÄçÇ" & CaraterAceito & "\s]+?", String.Empty)
        Else
            aux = Regex.Replace(aux, "[^0-9a-zA-ZéúíóáÉÚÍÓÁèùìòàÈÙÌÒÀõãñÕÃÑêûîôâÊÛÎÔÂëÿüïöäËYÜÏÖÄçÇ" & CaraterAceito & "]+?", String.Empty)
        End If
        Return aux
    End Function
    ''' <summary>
    ''' Codes below 256 go through the table, so 'ã' (227) becomes 'a'; other characters are copied.
    ''' Unlike RemoveCaracteresEspeciais, this method raises an error on a Nothing text.
    ''' </summary>
    Public Function RemoveAcentos(ByVal text As String) As String
        Dim builder As New StringBuilder()

        For i As Integer = 0 To text.Length - 1
            Dim codigo As Integer = AscW(text(i))
            If codigo < s_Accents.Length Then
                builder.Append(s_Accents(codigo))
            Else
                builder.Append(text(i))
            End If
        Next
        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Starts from identity, so characters without an entry, such as 'ß' or 'Ø', map to themselves.
    ''' Each InlineAssignHelper chain then writes one base letter into every slot of its group; for
    ''' example, the first chain sets 228, 226, 227, 224 and 225 to 'a'.
    ''' </summary>
    Private Function GetAccents() As Char()
        Dim accents As Char() = New Char(255) {}
        For ind As Integer = 0 To 255
            accents(ind) = ChrW(ind)
        Next
        accents(225) = InlineAssignHelper(accents(224), InlineAssignHelper(accents(227), InlineAssignHelper(accents(226), InlineAssignHelper(accents(228), "a"c))))
        accents(193) = InlineAssignHelper(accents(192), InlineAssignHelper(accents(195), InlineAssignHelper(accents(194), InlineAssignHelper(accents(196), "A"c))))
        accents(233) = InlineAssignHelper(accents(232), InlineAssignHelper(accents(234), InlineAssignHelper(accents(235), "e"c)))
        accents(201) = InlineAssignHelper(accents(200), InlineAssignHelper(accents(202), InlineAssignHelper(accents(203), "E"c)))
        accents(237) = InlineAssignHelper(accents(236), InlineAssignHelper(accents(238), InlineAssignHelper(accents(239), "i"c)))
        accents(205) = InlineAssignHelper(accents(204), InlineAssignHelper(accents(206), InlineAssignHelper(accents(207), "I"c)))
        accents(243) = InlineAssignHelper(accents(242), InlineAssignHelper(accents(244), InlineAssignHelper(accents(245), InlineAssignHelper(accents(246), "o"c))))
        accents(211) = InlineAssignHelper(accents(210), InlineAssignHelper(accents(212), InlineAssignHelper(accents(213), InlineAssignHelper(accents(214), "O"c))))
        accents(250) = InlineAssignHelper(accents(249), InlineAssignHelper(accents(251), InlineAssignHelper(accents(252), "u"c)))
        accents(218) = InlineAssignHelper(accents(217), InlineAssignHelper(accents(219), InlineAssignHelper(accents(220), "U"c)))
        accents(231) = "c"c
        accents(199) = "C"c
        accents(241) = "n"c
        accents(209) = "N"c
        accents(255) = InlineAssignHelper(accents(253), "y"c)
        accents(221) = "Y"c
        Return accents
    End Function

    ''' <summary>
    ''' Assigns value to target by reference and returns it, so one statement can set several table
    ''' slots.
    ''' </summary>
    Private Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are held, so disposing only sets the flag, and repeated calls do nothing
        ' more.
        If Not Me.disposedValue Then
            If disposing Then
                ' Insert code to free managed resources.
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
