' Alert event data that passes the message and the yes/no-dialog flag to the base class, and adds
' a fixed caption for the alert.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.Eventos

Namespace MDFe.Notificacao.Eventos

    <ComClass()>
    Public Class MDFeAlertaEventArgs
        Inherits BaseEvents.AlertaExecucaoEventArgs

        Private CaptionValue As String = "Uau!"

        Public Sub New(Mensagem As String, ExecutarDialogo As Boolean)
            MyBase.New(Mensagem, ExecutarDialogo)
        End Sub

        Public ReadOnly Property Caption As String
            Get
                Return Me.CaptionValue
            End Get
        End Property

    End Class

End Namespace
