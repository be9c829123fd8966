' Event data for a finished run: a success flag and an ordered list of messages, read one at a
' time by index or joined into one string.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.ComClass
Namespace Utilitarios.Eventos
<ComClass()> _
Public Class UAUResultadoEventArgs
   Inherits EventArgs

   Private SuccessValue As String
   Private MenssagesValues As List(Of String)

   Public Sub New()
      ' Creates the list, so Count and AddMessage work right after construction.
      ClearMessages()
      Me.SuccessValue = False
   End Sub

   Public Property Success As Boolean
      Get
         Return Me.SuccessValue
      End Get
      Set(value As Boolean)
         Me.SuccessValue = value
      End Set
   End Property

   Public ReadOnly Property MenssagesCount() As Integer
      Get
         Return Me.MenssagesValues.Count
      End Get
   End Property

   Public Sub ClearMessages()
      Me.MenssagesValues = New List(Of String)
   End Sub

   Public Sub AddMessage(ByVal value As String)
      Me.MenssagesValues.Add(value)
   End Sub

   Public Function GetMessage(ByVal index As Integer) As String
      ' Index is zero-based, and an out-of-range index throws from the List indexer.
      Return Me.MenssagesValues(index)
   End Function

   Public Function GetAllMessages(ByVal separator As String) As String
      ' Messages "a" and "b" with separator ", " give "a, b", and an empty list gives an empty
      ' string.
      Return String.Join(separator, MenssagesValues.ToArray)
   End Function

End Class
End Namespace
