Imports System.ComponentModel
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AtualizacaoVersaoUAU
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AtualizacaoVersaoUAU))
        Me.pnlAtualizacaoVersao = New System.Windows.Forms.Panel()
        Me.lblTmpRestante = New System.Windows.Forms.Label()
        Me.lblTempoRestante = New System.Windows.Forms.Label()
        Me.lblTmpGasto = New System.Windows.Forms.Label()
        Me.lblTempoGasto = New System.Windows.Forms.Label()
        Me.lnkDetalhesTecnicosAtualizacao = New System.Windows.Forms.LinkLabel()
        Me.btnConhecerNovidades = New System.Windows.Forms.Button()
        Me.lblAtualizacaoVersao = New System.Windows.Forms.Label()
        Me.pnlSairAtualizacao = New System.Windows.Forms.Panel()
        Me.pnlDetalhesTecnicos = New System.Windows.Forms.Panel()
        Me.lnkSairDetalhesTecnicos = New System.Windows.Forms.LinkLabel()
        Me.txtResumo = New System.Windows.Forms.TextBox()
        Me.lnkCopiar = New System.Windows.Forms.LinkLabel()
        Me.lblTituloDetalheTecnico = New System.Windows.Forms.Label()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.pnlAtualizacaoVersao.SuspendLayout()
        Me.pnlDetalhesTecnicos.SuspendLayout()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlAtualizacaoVersao
        '
        Me.pnlAtualizacaoVersao.AllowDrop = True
        Me.pnlAtualizacaoVersao.BackColor = System.Drawing.SystemColors.Window
        Me.pnlAtualizacaoVersao.BackgroundImage = My.Resources.Resources._600v01
        Me.pnlAtualizacaoVersao.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlAtualizacaoVersao.Controls.Add(Me.ProgressBarControl1)
        Me.pnlAtualizacaoVersao.Controls.Add(Me.lblTmpRestante)
        Me.pnlAtualizacaoVersao.Controls.Add(Me.lblTempoRestante)
        Me.pnlAtualizacaoVersao.Controls.Add(Me.lblTmpGasto)
        Me.pnlAtualizacaoVersao.Controls.Add(Me.lblTempoGasto)
        Me.pnlAtualizacaoVersao.Controls.Add(Me.lnkDetalhesTecnicosAtualizacao)
        Me.pnlAtualizacaoVersao.Controls.Add(Me.btnConhecerNovidades)
        Me.pnlAtualizacaoVersao.Controls.Add(Me.lblAtualizacaoVersao)
        Me.pnlAtualizacaoVersao.Controls.Add(Me.pnlSairAtualizacao)
        Me.pnlAtualizacaoVersao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAtualizacaoVersao.Location = New System.Drawing.Point(0, 0)
        Me.pnlAtualizacaoVersao.Name = "pnlAtualizacaoVersao"
        Me.pnlAtualizacaoVersao.Size = New System.Drawing.Size(540, 500)
        Me.pnlAtualizacaoVersao.TabIndex = 8
        '
        'lblTmpRestante
        '
        Me.lblTmpRestante.AutoSize = True
        Me.lblTmpRestante.BackColor = System.Drawing.SystemColors.Window
        Me.lblTmpRestante.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTmpRestante.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblTmpRestante.Location = New System.Drawing.Point(308, 286)
        Me.lblTmpRestante.Name = "lblTmpRestante"
        Me.lblTmpRestante.Size = New System.Drawing.Size(56, 16)
        Me.lblTmpRestante.TabIndex = 40
        Me.lblTmpRestante.Text = "00:00:00"
        '
        'lblTempoRestante
        '
        Me.lblTempoRestante.AutoSize = True
        Me.lblTempoRestante.BackColor = System.Drawing.SystemColors.Window
        Me.lblTempoRestante.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempoRestante.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblTempoRestante.Location = New System.Drawing.Point(185, 286)
        Me.lblTempoRestante.Name = "lblTempoRestante"
        Me.lblTempoRestante.Size = New System.Drawing.Size(112, 16)
        Me.lblTempoRestante.TabIndex = 39
        Me.lblTempoRestante.Text = "Tempo Restante:"
        '
        'lblTmpGasto
        '
        Me.lblTmpGasto.AutoSize = True
        Me.lblTmpGasto.BackColor = System.Drawing.SystemColors.Window
        Me.lblTmpGasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTmpGasto.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblTmpGasto.Location = New System.Drawing.Point(308, 270)
        Me.lblTmpGasto.Name = "lblTmpGasto"
        Me.lblTmpGasto.Size = New System.Drawing.Size(56, 16)
        Me.lblTmpGasto.TabIndex = 38
        Me.lblTmpGasto.Text = "00:00:00"
        '
        'lblTempoGasto
        '
        Me.lblTempoGasto.AutoSize = True
        Me.lblTempoGasto.BackColor = System.Drawing.SystemColors.Window
        Me.lblTempoGasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempoGasto.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblTempoGasto.Location = New System.Drawing.Point(185, 270)
        Me.lblTempoGasto.Name = "lblTempoGasto"
        Me.lblTempoGasto.Size = New System.Drawing.Size(109, 16)
        Me.lblTempoGasto.TabIndex = 37
        Me.lblTempoGasto.Text = "Tempo Gasto     :"
        '
        'lnkDetalhesTecnicosAtualizacao
        '
        Me.lnkDetalhesTecnicosAtualizacao.ActiveLinkColor = System.Drawing.SystemColors.Highlight
        Me.lnkDetalhesTecnicosAtualizacao.AutoSize = True
        Me.lnkDetalhesTecnicosAtualizacao.BackColor = System.Drawing.SystemColors.Window
        Me.lnkDetalhesTecnicosAtualizacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDetalhesTecnicosAtualizacao.LinkColor = System.Drawing.SystemColors.Highlight
        Me.lnkDetalhesTecnicosAtualizacao.Location = New System.Drawing.Point(221, 385)
        Me.lnkDetalhesTecnicosAtualizacao.Name = "lnkDetalhesTecnicosAtualizacao"
        Me.lnkDetalhesTecnicosAtualizacao.Size = New System.Drawing.Size(108, 15)
        Me.lnkDetalhesTecnicosAtualizacao.TabIndex = 36
        Me.lnkDetalhesTecnicosAtualizacao.TabStop = True
        Me.lnkDetalhesTecnicosAtualizacao.Text = "Detalhes Técnicos"
        '
        'btnConhecerNovidades
        '
        Me.btnConhecerNovidades.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btnConhecerNovidades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConhecerNovidades.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConhecerNovidades.ForeColor = System.Drawing.SystemColors.Window
        Me.btnConhecerNovidades.Location = New System.Drawing.Point(188, 346)
        Me.btnConhecerNovidades.Name = "btnConhecerNovidades"
        Me.btnConhecerNovidades.Size = New System.Drawing.Size(176, 36)
        Me.btnConhecerNovidades.TabIndex = 35
        Me.btnConhecerNovidades.Text = "Conhecer as Novidades"
        Me.btnConhecerNovidades.UseVisualStyleBackColor = False
        '
        'lblAtualizacaoVersao
        '
        Me.lblAtualizacaoVersao.AutoSize = True
        Me.lblAtualizacaoVersao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtualizacaoVersao.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblAtualizacaoVersao.Location = New System.Drawing.Point(148, 200)
        Me.lblAtualizacaoVersao.Name = "lblAtualizacaoVersao"
        Me.lblAtualizacaoVersao.Size = New System.Drawing.Size(269, 16)
        Me.lblAtualizacaoVersao.TabIndex = 33
        Me.lblAtualizacaoVersao.Text = "Atualizando versão 10.06.0000 Flag: X"
        '
        'pnlSairAtualizacao
        '
        Me.pnlSairAtualizacao.BackColor = System.Drawing.Color.Transparent
        Me.pnlSairAtualizacao.BackgroundImage = CType(resources.GetObject("pnlSairAtualizacao.BackgroundImage"),System.Drawing.Image)
        Me.pnlSairAtualizacao.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlSairAtualizacao.Location = New System.Drawing.Point(481, 8)
        Me.pnlSairAtualizacao.Name = "pnlSairAtualizacao"
        Me.pnlSairAtualizacao.Size = New System.Drawing.Size(54, 48)
        Me.pnlSairAtualizacao.TabIndex = 0
        '
        'pnlDetalhesTecnicos
        '
        Me.pnlDetalhesTecnicos.AllowDrop = True
        Me.pnlDetalhesTecnicos.BackgroundImage = My.Resources.Resources._600v02
        Me.pnlDetalhesTecnicos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlDetalhesTecnicos.Controls.Add(Me.lnkSairDetalhesTecnicos)
        Me.pnlDetalhesTecnicos.Controls.Add(Me.txtResumo)
        Me.pnlDetalhesTecnicos.Controls.Add(Me.lnkCopiar)
        Me.pnlDetalhesTecnicos.Controls.Add(Me.lblTituloDetalheTecnico)
        Me.pnlDetalhesTecnicos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetalhesTecnicos.Location = New System.Drawing.Point(0, 0)
        Me.pnlDetalhesTecnicos.Name = "pnlDetalhesTecnicos"
        Me.pnlDetalhesTecnicos.Size = New System.Drawing.Size(540, 500)
        Me.pnlDetalhesTecnicos.TabIndex = 41
        '
        'lnkSairDetalhesTecnicos
        '
        Me.lnkSairDetalhesTecnicos.AutoSize = True
        Me.lnkSairDetalhesTecnicos.LinkColor = System.Drawing.SystemColors.Highlight
        Me.lnkSairDetalhesTecnicos.Location = New System.Drawing.Point(366, 367)
        Me.lnkSairDetalhesTecnicos.Name = "lnkSairDetalhesTecnicos"
        Me.lnkSairDetalhesTecnicos.Size = New System.Drawing.Size(34, 13)
        Me.lnkSairDetalhesTecnicos.TabIndex = 40
        Me.lnkSairDetalhesTecnicos.TabStop = True
        Me.lnkSairDetalhesTecnicos.Tag = "Voltar para Atualização de Versão"
        Me.lnkSairDetalhesTecnicos.Text = "Voltar"
        '
        'txtResumo
        '
        Me.txtResumo.BackColor = System.Drawing.SystemColors.Window
        Me.txtResumo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtResumo.Location = New System.Drawing.Point(133, 136)
        Me.txtResumo.Multiline = True
        Me.txtResumo.Name = "txtResumo"
        Me.txtResumo.ReadOnly = True
        Me.txtResumo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResumo.Size = New System.Drawing.Size(290, 228)
        Me.txtResumo.TabIndex = 38
        '
        'lnkCopiar
        '
        Me.lnkCopiar.AutoSize = True
        Me.lnkCopiar.LinkColor = System.Drawing.SystemColors.Highlight
        Me.lnkCopiar.Location = New System.Drawing.Point(323, 367)
        Me.lnkCopiar.Name = "lnkCopiar"
        Me.lnkCopiar.Size = New System.Drawing.Size(37, 13)
        Me.lnkCopiar.TabIndex = 37
        Me.lnkCopiar.TabStop = True
        Me.lnkCopiar.Tag = "Copiar detalhes para área de transferência"
        Me.lnkCopiar.Text = "Copiar"
        '
        'lblTituloDetalheTecnico
        '
        Me.lblTituloDetalheTecnico.AutoSize = True
        Me.lblTituloDetalheTecnico.BackColor = System.Drawing.Color.Transparent
        Me.lblTituloDetalheTecnico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloDetalheTecnico.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTituloDetalheTecnico.Location = New System.Drawing.Point(148, 117)
        Me.lblTituloDetalheTecnico.Name = "lblTituloDetalheTecnico"
        Me.lblTituloDetalheTecnico.Size = New System.Drawing.Size(262, 13)
        Me.lblTituloDetalheTecnico.TabIndex = 39
        Me.lblTituloDetalheTecnico.Text = "Detalhes Técnicos da Atualização da Versão"
        '
        'ProgressBarControl1
        '
        Me.ProgressBarControl1.Location = New System.Drawing.Point(141, 219)
        Me.ProgressBarControl1.Name = "ProgressBarControl1"
        Me.ProgressBarControl1.Properties.LookAndFeel.SkinName = "Visual Studio 2013 Blue"
        Me.ProgressBarControl1.Properties.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.ProgressBarControl1.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ProgressBarControl1.Properties.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Broken
        Me.ProgressBarControl1.Properties.ShowTitle = True
        Me.ProgressBarControl1.Size = New System.Drawing.Size(282, 48)
        Me.ProgressBarControl1.TabIndex = 41
        '
        'AtualizacaoVersaoUAU
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(540, 500)
        Me.Controls.Add(Me.pnlAtualizacaoVersao)
        Me.Controls.Add(Me.pnlDetalhesTecnicos)
        Me.DoubleBuffered = true
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AtualizacaoVersaoUAU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AtualizacaoUau"
        Me.pnlAtualizacaoVersao.ResumeLayout(false)
        Me.pnlAtualizacaoVersao.PerformLayout
        Me.pnlDetalhesTecnicos.ResumeLayout(false)
        Me.pnlDetalhesTecnicos.PerformLayout
        CType(Me.ProgressBarControl1.Properties,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents pnlAtualizacaoVersao As Panel
    Friend WithEvents pnlSairAtualizacao As Panel
    Friend WithEvents lblTmpRestante As Label
    Friend WithEvents lblTempoRestante As Label
    Friend WithEvents lblTmpGasto As Label
    Friend WithEvents lblTempoGasto As Label
    Friend WithEvents lnkDetalhesTecnicosAtualizacao As LinkLabel
    Friend WithEvents btnConhecerNovidades As Button
    Friend WithEvents lblAtualizacaoVersao As Label
    Friend WithEvents pnlDetalhesTecnicos As Panel
    Friend WithEvents lnkSairDetalhesTecnicos As LinkLabel
    Friend WithEvents txtResumo As TextBox
    Friend WithEvents lnkCopiar As LinkLabel
    Friend WithEvents lblTituloDetalheTecnico As Label
    Friend WithEvents ProgressBarControl1 As DevExpress.XtraEditors.ProgressBarControl
End Class
