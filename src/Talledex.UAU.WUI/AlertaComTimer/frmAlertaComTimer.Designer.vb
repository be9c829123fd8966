Namespace AlertaComTimer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlertaComTimer
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado utilizando o Windows Form Designer.  
    'Não o modifique com o editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlertaComTimer))
        Me.pbTempo = New System.Windows.Forms.ProgressBar()
        Me.lblBotaoLargura = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.lblTempo = New System.Windows.Forms.Label()
        Me.btnBotao = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'pbTempo
        '
        Me.pbTempo.Location = New System.Drawing.Point(22, 85)
        Me.pbTempo.Maximum = 120
        Me.pbTempo.Name = "pbTempo"
        Me.pbTempo.Size = New System.Drawing.Size(190, 18)
        Me.pbTempo.TabIndex = 9
        '
        'lblBotaoLargura
        '
        Me.lblBotaoLargura.AutoSize = True
        Me.lblBotaoLargura.Location = New System.Drawing.Point(12, 152)
        Me.lblBotaoLargura.Name = "lblBotaoLargura"
        Me.lblBotaoLargura.Size = New System.Drawing.Size(240, 13)
        Me.lblBotaoLargura.TabIndex = 8
        Me.lblBotaoLargura.Text = "Label utilizado para configurar a largura do botão."
        Me.lblBotaoLargura.Visible = False
        '
        'lblMensagem
        '
        Me.lblMensagem.AutoSize = True
        Me.lblMensagem.Location = New System.Drawing.Point(12, 9)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(132, 13)
        Me.lblMensagem.TabIndex = 7
        Me.lblMensagem.Text = "Mensagem para o usuário."
        '
        'lblTempo
        '
        Me.lblTempo.AutoSize = True
        Me.lblTempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempo.Location = New System.Drawing.Point(79, 56)
        Me.lblTempo.Name = "lblTempo"
        Me.lblTempo.Size = New System.Drawing.Size(100, 13)
        Me.lblTempo.TabIndex = 6
        Me.lblTempo.Text = "Tempo Restante"
        '
        'btnBotao
        '
        Me.btnBotao.Location = New System.Drawing.Point(104, 109)
        Me.btnBotao.Name = "btnBotao"
        Me.btnBotao.Size = New System.Drawing.Size(40, 34)
        Me.btnBotao.TabIndex = 5
        Me.btnBotao.Text = "Ok"
        Me.btnBotao.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'frmAlertaComTimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(268, 177)
        Me.Controls.Add(Me.pbTempo)
        Me.Controls.Add(Me.lblBotaoLargura)
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Me.lblTempo)
        Me.Controls.Add(Me.btnBotao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlertaComTimer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UAU"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbTempo As System.Windows.Forms.ProgressBar
    Friend WithEvents lblBotaoLargura As System.Windows.Forms.Label
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
    Friend WithEvents lblTempo As System.Windows.Forms.Label
    Friend WithEvents btnBotao As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
End Namespace
