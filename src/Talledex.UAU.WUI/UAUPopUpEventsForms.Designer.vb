<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UAUPopUpEventsForms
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
        Me.lbResumo = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Carregando = New System.Windows.Forms.PictureBox()
        Me.lblUsuario = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblComputador = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblFinal = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblInicio = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.btnCopiar = New System.Windows.Forms.Button()
        Me.pnlProgresso = New System.Windows.Forms.Panel()
        Me.pbProgresso = New System.Windows.Forms.ProgressBar()
        Me.lblPorcent = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Carregando, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProgresso.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbResumo
        '
        Me.lbResumo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbResumo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbResumo.FormattingEnabled = True
        Me.lbResumo.Location = New System.Drawing.Point(155, 45)
        Me.lbResumo.Name = "lbResumo"
        Me.lbResumo.Size = New System.Drawing.Size(488, 330)
        Me.lbResumo.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Panel1.Controls.Add(Me.lblCaption)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(643, 45)
        Me.Panel1.TabIndex = 2
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.LightYellow
        Me.lblCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lblCaption.ForeColor = System.Drawing.Color.Blue
        Me.lblCaption.Location = New System.Drawing.Point(0, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(643, 45)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.Controls.Add(Me.Carregando)
        Me.Panel2.Controls.Add(Me.lblUsuario)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.lblComputador)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.lblFinal)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblInicio)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lblData)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.btnFechar)
        Me.Panel2.Controls.Add(Me.btnCopiar)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 45)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(155, 330)
        Me.Panel2.TabIndex = 4
        '
        'Carregando
        '
        Me.Carregando.Image = My.Resources.Resources.Carregando
        Me.Carregando.Location = New System.Drawing.Point(4, 163)
        Me.Carregando.Name = "Carregando"
        Me.Carregando.Size = New System.Drawing.Size(145, 121)
        Me.Carregando.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Carregando.TabIndex = 15
        Me.Carregando.TabStop = False
        '
        'lblUsuario
        '
        Me.lblUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsuario.Location = New System.Drawing.Point(6, 137)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(143, 13)
        Me.lblUsuario.TabIndex = 14
        Me.lblUsuario.Text = "User AD"
        Me.lblUsuario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "USUÁRIO:"
        '
        'lblComputador
        '
        Me.lblComputador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputador.Location = New System.Drawing.Point(6, 98)
        Me.lblComputador.Name = "lblComputador"
        Me.lblComputador.Size = New System.Drawing.Size(143, 13)
        Me.lblComputador.TabIndex = 12
        Me.lblComputador.Text = "Nome PC"
        Me.lblComputador.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "COMPUTADOR:"
        '
        'lblFinal
        '
        Me.lblFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinal.Location = New System.Drawing.Point(53, 41)
        Me.lblFinal.Name = "lblFinal"
        Me.lblFinal.Size = New System.Drawing.Size(96, 13)
        Me.lblFinal.TabIndex = 10
        Me.lblFinal.Text = "HH:MM"
        Me.lblFinal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Final:"
        '
        'lblInicio
        '
        Me.lblInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInicio.Location = New System.Drawing.Point(53, 23)
        Me.lblInicio.Name = "lblInicio"
        Me.lblInicio.Size = New System.Drawing.Size(96, 13)
        Me.lblInicio.TabIndex = 8
        Me.lblInicio.Text = "HH:MM"
        Me.lblInicio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Início:"
        '
        'lblData
        '
        Me.lblData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.Location = New System.Drawing.Point(56, 5)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(93, 13)
        Me.lblData.TabIndex = 6
        Me.lblData.Text = "__/__/____"
        Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Data:"
        '
        'btnFechar
        '
        Me.btnFechar.BackgroundImage = My.Resources.Resources.gnome_application_exit
        Me.btnFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFechar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFechar.Location = New System.Drawing.Point(114, 290)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(35, 35)
        Me.btnFechar.TabIndex = 4
        Me.btnFechar.UseVisualStyleBackColor = True
        '
        'btnCopiar
        '
        Me.btnCopiar.BackgroundImage = My.Resources.Resources.copy
        Me.btnCopiar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCopiar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopiar.Location = New System.Drawing.Point(5, 290)
        Me.btnCopiar.Name = "btnCopiar"
        Me.btnCopiar.Size = New System.Drawing.Size(35, 35)
        Me.btnCopiar.TabIndex = 3
        Me.btnCopiar.Tag = "Copiar resultado"
        Me.btnCopiar.UseVisualStyleBackColor = True
        '
        'pnlProgresso
        '
        Me.pnlProgresso.Controls.Add(Me.lblPorcent)
        Me.pnlProgresso.Controls.Add(Me.pbProgresso)
        Me.pnlProgresso.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlProgresso.Location = New System.Drawing.Point(0, 375)
        Me.pnlProgresso.Name = "pnlProgresso"
        Me.pnlProgresso.Size = New System.Drawing.Size(643, 18)
        Me.pnlProgresso.TabIndex = 5
        '
        'pbProgresso
        '
        Me.pbProgresso.Dock = System.Windows.Forms.DockStyle.Right
        Me.pbProgresso.Location = New System.Drawing.Point(43, 0)
        Me.pbProgresso.Name = "pbProgresso"
        Me.pbProgresso.Size = New System.Drawing.Size(600, 18)
        Me.pbProgresso.TabIndex = 4
        '
        'lblPorcent
        '
        Me.lblPorcent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPorcent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPorcent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPorcent.Location = New System.Drawing.Point(0, 0)
        Me.lblPorcent.Name = "lblPorcent"
        Me.lblPorcent.Size = New System.Drawing.Size(43, 18)
        Me.lblPorcent.TabIndex = 5
        Me.lblPorcent.Text = "100 %"
        Me.lblPorcent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UAUPopUpEventsForms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 393)
        Me.Controls.Add(Me.lbResumo)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlProgresso)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UAUPopUpEventsForms"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Carregando, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProgresso.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbResumo As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents btnCopiar As System.Windows.Forms.Button
    Friend WithEvents lblUsuario As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblComputador As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFinal As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblInicio As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Carregando As System.Windows.Forms.PictureBox
    Friend WithEvents pnlProgresso As System.Windows.Forms.Panel
    Friend WithEvents lblPorcent As System.Windows.Forms.Label
    Friend WithEvents pbProgresso As System.Windows.Forms.ProgressBar
End Class
