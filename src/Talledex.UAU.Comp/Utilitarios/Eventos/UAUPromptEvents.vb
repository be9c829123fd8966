' Relays progress and completion notices to subscribed handlers. Message and progress calls raise
' SetPromptExecute at once. AddResultMessage collects text into a pending result, which OnFinish
' stamps with the success flag, raises through FinishExecute and then discards.
Imports Microsoft.VisualBasic.ComClass
Imports System.Runtime.InteropServices

Namespace Utilitarios.Eventos
<ComClass()> _
Public Class UAUPromptEvents


   Public Delegate Sub SetPromptExecuteEventHandler(ByVal sender As UAUPromptEvents, ByVal e As UAUPromptEventArgs)
   Public Event SetPromptExecute As SetPromptExecuteEventHandler

   Public Delegate Sub FinishExecuteEventHandler(ByVal sender As UAUPromptEvents, ByVal e As UAUResultadoEventArgs)
   Public Event FinishExecute As FinishExecuteEventHandler

   Public Delegate Sub SetPopUpExecuteEventHandler(ByVal sender As UAUPromptEvents, ByVal e As UAUPromptEventArgs)
   Public Event SetPopUpExecute As SetPopUpExecuteEventHandler

   ''' <summary>
   ''' Pending result, created lazily by whichever of AddResultMessage or OnFinish runs first after
   ''' the previous finish.
   ''' </summary>
   Private ResultPrompt As UAUResultadoEventArgs = Nothing

   Public Sub OnSetMessage(ByVal message As String)
      ' Passes -1 as progress when only a message is supplied.
      RaiseEvent SetPromptExecute(Me, New UAUPromptEventArgs(message, -1))
   End Sub

   Public Sub OnSetMessageProgress(ByVal message As String, ByVal progress As Integer)
      RaiseEvent SetPromptExecute(Me, New UAUPromptEventArgs(message, progress))
   End Sub

   Public Sub OnSetProgress(ByVal progress As Integer)
      ' A progress-only update sends an empty message string.
      RaiseEvent SetPromptExecute(Me, New UAUPromptEventArgs(String.Empty, progress))
   End Sub

   Public Sub OnFinish(ByVal valueExecute As Boolean)
      If ResultPrompt Is Nothing Then ResultPrompt = New UAUResultadoEventArgs

      ResultPrompt.Success = valueExecute
      RaiseEvent FinishExecute(Me, ResultPrompt)
      ' Dropping the reference leaves handlers with the finished result, and later messages start
      ' a new one.
      ResultPrompt = Nothing
   End Sub

   Public Sub AddResultMessage(value As String)
      If ResultPrompt Is Nothing Then ResultPrompt = New UAUResultadoEventArgs
      ResultPrompt.AddMessage(value)
   End Sub

End Class
End Namespace
