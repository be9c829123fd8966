<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNovidadesVersaoSimplificado
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblQtdeNovidades = New System.Windows.Forms.Label()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.lblQtdeNovidades)
        Me.Panel1.Controls.Add(Me.WebBrowser)
        Me.Panel1.Location = New System.Drawing.Point(2, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(279, 459)
        Me.Panel1.TabIndex = 5
        '
        'lblQtdeNovidades
        '
        Me.lblQtdeNovidades.AutoSize = True
        Me.lblQtdeNovidades.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblQtdeNovidades.ForeColor = System.Drawing.Color.Black
        Me.lblQtdeNovidades.Location = New System.Drawing.Point(4, 8)
        Me.lblQtdeNovidades.MinimumSize = New System.Drawing.Size(250, 0)
        Me.lblQtdeNovidades.Name = "lblQtdeNovidades"
        Me.lblQtdeNovidades.Size = New System.Drawing.Size(250, 13)
        Me.lblQtdeNovidades.TabIndex = 4
        Me.lblQtdeNovidades.Text = "Total de novidades:"
        '
        'WebBrowser
        '
        Me.WebBrowser.AllowNavigation = False
        Me.WebBrowser.AllowWebBrowserDrop = False
        Me.WebBrowser.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser.Location = New System.Drawing.Point(5, 26)
        Me.WebBrowser.Margin = New System.Windows.Forms.Padding(0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(270, 429)
        Me.WebBrowser.TabIndex = 3
        Me.WebBrowser.Url = New System.Uri("", System.UriKind.Relative)
        '
        'FrmNovidadesVersaoSimplificado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(284, 461)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmNovidadesVersaoSimplificado"
        Me.ShowIcon = False
        Me.Text = "Novidades das versões"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents lblQtdeNovidades As System.Windows.Forms.Label
    Friend WithEvents ReluzCapWebService1 As Talledex.UAU.Comp.TWW.ReluzCapWebService
End Class
