Imports System.Windows.Forms

''' <summary>
''' Classe criada para manipular o evento WM_DESTROY do Webbrowser
''' ele é acionado quando usasmos a tecla F5. Nossa intenção é ignorar
''' </summary>
Public Class UAUWebBrowser
  Inherits WebBrowser

  Private Const WM_PARENTNOTIFY As Integer = &H210
  Private Const WM_DESTROY As Integer = &H2

  Public Event WBWantsToClose()

  ''' <summary>
  ''' WM_PARENTNOTIFY with WParam WM_DESTROY reports a child window being destroyed. The message
  ''' then goes to DefWndProc instead of the base WndProc, so WebBrowser's own handling is skipped.
  ''' The event is not raised in design mode.
  ''' </summary>
  Protected Overrides Sub WndProc(ByRef m As Message)
    Select Case m.Msg
      Case WM_PARENTNOTIFY
        If Me.DesignMode = False Then
          If m.WParam = CType(WM_DESTROY, IntPtr) Then
            RaiseEvent WBWantsToClose()
          End If
        End If
        Me.DefWndProc(m)

      Case Else
        MyBase.WndProc(m)
    End Select
  End Sub

End Class
