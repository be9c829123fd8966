Namespace Utilitarios.Eventos
''' <summary>
''' Event data for progress prompts, exposed to COM through ComClass. Both values are set only in
''' the constructor and are read-only afterwards.
''' </summary>
<ComClass()>
Public Class UAUPromptEventArgs
    Inherits EventArgs

    Private MessageValue As String
    Private ProgressValue As Integer
    Public Sub New(ByVal MessageText As String,
       ByVal ProgressText As Integer)
        MessageValue = MessageText
        ProgressValue = ProgressText

    End Sub
    Public ReadOnly Property Message() As String
        Get
            ' Return the value of the underlying field. 
            Return MessageValue
        End Get
    End Property
    Public ReadOnly Property Progress() As Integer
        Get
            ' Return the value of the underlying field. 
            Return ProgressValue
        End Get

    End Property
End Class
End Namespace
