Imports DevExpress.XtraRichEdit

Namespace RtfEditor
    ''' <summary>
    ''' Preview of an editor's document: a read-only copy of its content, with a button that opens
    ''' the editor's print dialog.
    ''' </summary>
    Public Class PrintPreview
        Inherits System.Windows.Forms.Form

        Public Property componente As RichEditControl

        Private ReadOnly visualizacao As New RichEditControl With {.Dock = DockStyle.Fill, .ReadOnly = True}
        Private WithEvents btnImprimir As New Button With {.Text = "Imprimir", .Dock = DockStyle.Bottom}

        Public Sub New()
            Me.Text = "Visualizar impressão"
            Me.Size = New Size(800, 600)
            Me.Controls.Add(visualizacao)
            Me.Controls.Add(btnImprimir)
        End Sub

        Private Sub PrintPreview_Load(sender As Object, e As EventArgs) Handles Me.Load
            If componente IsNot Nothing Then visualizacao.RtfText = componente.RtfText
        End Sub

        Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
            If componente IsNot Nothing Then componente.ShowPrintDialog()
        End Sub

    End Class
End Namespace
