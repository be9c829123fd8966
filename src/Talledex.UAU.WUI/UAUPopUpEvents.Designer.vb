Imports System.ComponentModel
Imports Talledex.UAU.Comp.Utilitarios.Eventos

<ComClass()> _
Public Class UAUPopUpEvents

    Private WithEvents Gerenciador As UAUPromptEvents

    Public Property Formulario As IUAUFormPopUpEvents

    Public Sub New()
        Gerenciador = New UAUPromptEvents
    End Sub

    Public Sub Start(ByVal formModal As Boolean)
        Me.Formulario.Executando = True
        Me.Formulario.Start()
        Me.Formulario.Show(formModal)
    End Sub

    Public Property FormatoPopUp As FormatPopUpEvents
        Get
            Return Me.Formulario.FormatoPopUp
        End Get
        Set(value As FormatPopUpEvents)
            Me.Formulario.FormatoPopUp = value
        End Set
    End Property

    Public WriteOnly Property Caption As String
        Set(value As String)
            Me.Formulario.Caption = value
        End Set
    End Property

    Public ReadOnly Property Executando As Boolean
        Get
            Return Me.Formulario.Executando
        End Get
    End Property

    Public Sub SetProgressoMax(value As Integer)
        Me.Formulario.SetProgressoMax(value)
    End Sub

    Public Sub AddProgresso(value As Integer)
        Me.Formulario.AddProgresso(value)
    End Sub

    Public Sub AddMensagem(texto As String)
        Me.Formulario.AddMensagem(texto)
    End Sub

    Public Sub Finish()
        Me.Formulario.Finish()
    End Sub

    Public Function UAUEvents() As UAUPromptEvents
        Return Me.Gerenciador
    End Function

    Private Sub Gerenciador_SetPopUpExecute(sender As UAUPromptEvents, e As UAUPromptEventArgs) Handles Gerenciador.SetPopUpExecute
        Formulario.AddMensagem(e.Message)
        Formulario.AddProgresso(e.Progress)
    End Sub

    Private Sub Gerenciador_SetPromptExecute(sender As UAUPromptEvents, e As UAUPromptEventArgs) Handles Gerenciador.SetPromptExecute
        Formulario.AddMensagem(e.Message)
        Formulario.AddProgresso(e.Progress)
    End Sub

    Private Sub Gerenciador_FinishExecute(sender As UAUPromptEvents, e As UAUResultadoEventArgs) Handles Gerenciador.FinishExecute
        For i As Integer = 0 To e.MenssagesCount - 1 Step 1
            Formulario.AddMensagem(e.GetMessage(i))
        Next

        Formulario.Finish()
    End Sub
End Class
