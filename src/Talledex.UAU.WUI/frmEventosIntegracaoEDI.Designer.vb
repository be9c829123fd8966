<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventosIntegracaoEDI
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventosIntegracaoEDI))
        Me.pbIntegracaoEDI = New System.Windows.Forms.ProgressBar()
        Me.txtEventos = New System.Windows.Forms.RichTextBox()
        Me.lblEventos = New System.Windows.Forms.Label()
        Me.picNuvem = New System.Windows.Forms.PictureBox()
        Me.picEmail = New System.Windows.Forms.PictureBox()
        Me.imlGeral = New System.Windows.Forms.ImageList(Me.components)
        Me.lblNuvem = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        CType(Me.picNuvem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbIntegracaoEDI
        '
        Me.pbIntegracaoEDI.Location = New System.Drawing.Point(16, 37)
        Me.pbIntegracaoEDI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pbIntegracaoEDI.MarqueeAnimationSpeed = 30
        Me.pbIntegracaoEDI.Name = "pbIntegracaoEDI"
        Me.pbIntegracaoEDI.Size = New System.Drawing.Size(656, 28)
        Me.pbIntegracaoEDI.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbIntegracaoEDI.TabIndex = 0
        '
        'txtEventos
        '
        Me.txtEventos.Location = New System.Drawing.Point(16, 124)
        Me.txtEventos.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtEventos.Name = "txtEventos"
        Me.txtEventos.ReadOnly = True
        Me.txtEventos.Size = New System.Drawing.Size(655, 117)
        Me.txtEventos.TabIndex = 1
        Me.txtEventos.Text = ""
        Me.txtEventos.Visible = False
        '
        'lblEventos
        '
        Me.lblEventos.AutoSize = True
        Me.lblEventos.Location = New System.Drawing.Point(16, 105)
        Me.lblEventos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEventos.Name = "lblEventos"
        Me.lblEventos.Size = New System.Drawing.Size(59, 17)
        Me.lblEventos.TabIndex = 2
        Me.lblEventos.Text = "Eventos"
        Me.lblEventos.Visible = False
        '
        'picNuvem
        '
        Me.picNuvem.Location = New System.Drawing.Point(31, 10)
        Me.picNuvem.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.picNuvem.Name = "picNuvem"
        Me.picNuvem.Size = New System.Drawing.Size(40, 37)
        Me.picNuvem.TabIndex = 6
        Me.picNuvem.TabStop = False
        '
        'picEmail
        '
        Me.picEmail.Location = New System.Drawing.Point(31, 54)
        Me.picEmail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.picEmail.Name = "picEmail"
        Me.picEmail.Size = New System.Drawing.Size(40, 37)
        Me.picEmail.TabIndex = 5
        Me.picEmail.TabStop = False
        '
        'imlGeral
        '
        Me.imlGeral.ImageStream = CType(resources.GetObject("imlGeral.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGeral.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGeral.Images.SetKeyName(0, "success")
        Me.imlGeral.Images.SetKeyName(1, "failure")
        '
        'lblNuvem
        '
        Me.lblNuvem.AutoSize = True
        Me.lblNuvem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNuvem.Location = New System.Drawing.Point(79, 15)
        Me.lblNuvem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNuvem.Name = "lblNuvem"
        Me.lblNuvem.Size = New System.Drawing.Size(313, 18)
        Me.lblNuvem.TabIndex = 7
        Me.lblNuvem.Text = "Ordem de compra enviada com sucesso"
        Me.lblNuvem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(79, 59)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(474, 18)
        Me.lblEmail.TabIndex = 8
        Me.lblEmail.Text = "Cópia da ordem de compra enviada por e-mail aos envolvidos"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmEventosIntegracaoEDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(679, 249)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblNuvem)
        Me.Controls.Add(Me.picNuvem)
        Me.Controls.Add(Me.picEmail)
        Me.Controls.Add(Me.lblEventos)
        Me.Controls.Add(Me.txtEventos)
        Me.Controls.Add(Me.pbIntegracaoEDI)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEventosIntegracaoEDI"
        Me.Text = "Envio de ordem de compra via e-mail"
        Me.TopMost = True
        CType(Me.picNuvem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbIntegracaoEDI As System.Windows.Forms.ProgressBar
    Friend WithEvents txtEventos As System.Windows.Forms.RichTextBox
    Friend WithEvents lblEventos As System.Windows.Forms.Label
    Friend WithEvents picEmail As System.Windows.Forms.PictureBox
    Friend WithEvents picNuvem As System.Windows.Forms.PictureBox
    Friend WithEvents imlGeral As System.Windows.Forms.ImageList
    Friend WithEvents lblNuvem As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
End Class
