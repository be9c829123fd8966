<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Configurador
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Configurador))
        Me.bar = New System.Windows.Forms.StatusBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.verificarUauweb = New System.Windows.Forms.Button()
        Me.logVerificacao = New System.Windows.Forms.Panel()
        Me.htmlRender = New System.Windows.Forms.WebBrowser()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.caminhoLogoEmpresa = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.senhaUsuario = New System.Windows.Forms.TextBox()
        Me.gravarConexaoBD = New System.Windows.Forms.Button()
        Me.loginUsuario = New System.Windows.Forms.TextBox()
        Me.caminhoDirVirtual = New System.Windows.Forms.TextBox()
        Me.caminhoUauBD = New System.Windows.Forms.TextBox()
        Me.atualizacao = New System.Windows.Forms.GroupBox()
        Me.versaoInstalada = New System.Windows.Forms.Label()
        Me.versaoAtualizador = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.atualizarUauWeb = New System.Windows.Forms.Button()
        Me.gravarAtualizacao = New System.Windows.Forms.Button()
        Me.Manual = New System.Windows.Forms.RadioButton()
        Me.Automatica = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BindingSource2 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.logVerificacao.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.atualizacao.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bar
        '
        Me.bar.Location = New System.Drawing.Point(0, 554)
        Me.bar.Name = "bar"
        Me.bar.Size = New System.Drawing.Size(771, 22)
        Me.bar.SizingGrip = False
        Me.bar.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.atualizacao)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(-1, 93)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(772, 464)
        Me.Panel1.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.verificarUauweb)
        Me.GroupBox4.Controls.Add(Me.logVerificacao)
        Me.GroupBox4.Location = New System.Drawing.Point(334, 13)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(425, 444)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Verificação/Configuração de Instalação do Webservice"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Log da verificação:"
        '
        'verificarUauweb
        '
        Me.verificarUauweb.Location = New System.Drawing.Point(307, 19)
        Me.verificarUauweb.Name = "verificarUauweb"
        Me.verificarUauweb.Size = New System.Drawing.Size(106, 36)
        Me.verificarUauweb.TabIndex = 10
        Me.verificarUauweb.Text = "Verificar / Configurar"
        Me.verificarUauweb.UseVisualStyleBackColor = True
        '
        'logVerificacao
        '
        Me.logVerificacao.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.logVerificacao.Controls.Add(Me.htmlRender)
        Me.logVerificacao.Location = New System.Drawing.Point(11, 65)
        Me.logVerificacao.Name = "logVerificacao"
        Me.logVerificacao.Size = New System.Drawing.Size(402, 373)
        Me.logVerificacao.TabIndex = 0
        '
        'htmlRender
        '
        Me.htmlRender.AllowNavigation = False
        Me.htmlRender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.htmlRender.Location = New System.Drawing.Point(0, 0)
        Me.htmlRender.MinimumSize = New System.Drawing.Size(20, 20)
        Me.htmlRender.Name = "htmlRender"
        Me.htmlRender.Size = New System.Drawing.Size(402, 373)
        Me.htmlRender.TabIndex = 11
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.caminhoLogoEmpresa)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.senhaUsuario)
        Me.GroupBox2.Controls.Add(Me.gravarConexaoBD)
        Me.GroupBox2.Controls.Add(Me.loginUsuario)
        Me.GroupBox2.Controls.Add(Me.caminhoDirVirtual)
        Me.GroupBox2.Controls.Add(Me.caminhoUauBD)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 122)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(316, 335)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Configurações"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Conexão:"
        '
        'caminhoLogoEmpresa
        '
        Me.caminhoLogoEmpresa.Location = New System.Drawing.Point(20, 170)
        Me.caminhoLogoEmpresa.Name = "caminhoLogoEmpresa"
        Me.caminhoLogoEmpresa.Size = New System.Drawing.Size(282, 20)
        Me.caminhoLogoEmpresa.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 154)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Caminho do logo da empresa"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 264)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Senha"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Caminho do Diretório Virtual"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(295, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Usuário (Utilizado nos serviços UAUWeb e GerModulosUAU)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Caminho do UAUBD.ini"
        '
        'senhaUsuario
        '
        Me.senhaUsuario.Location = New System.Drawing.Point(20, 280)
        Me.senhaUsuario.Name = "senhaUsuario"
        Me.senhaUsuario.Size = New System.Drawing.Size(282, 20)
        Me.senhaUsuario.TabIndex = 8
        Me.senhaUsuario.UseSystemPasswordChar = True
        '
        'gravarConexaoBD
        '
        Me.gravarConexaoBD.Location = New System.Drawing.Point(11, 306)
        Me.gravarConexaoBD.Name = "gravarConexaoBD"
        Me.gravarConexaoBD.Size = New System.Drawing.Size(75, 23)
        Me.gravarConexaoBD.TabIndex = 6
        Me.gravarConexaoBD.Text = "Gravar"
        Me.gravarConexaoBD.UseVisualStyleBackColor = True
        '
        'loginUsuario
        '
        Me.loginUsuario.Location = New System.Drawing.Point(20, 241)
        Me.loginUsuario.Name = "loginUsuario"
        Me.loginUsuario.Size = New System.Drawing.Size(282, 20)
        Me.loginUsuario.TabIndex = 7
        '
        'caminhoDirVirtual
        '
        Me.caminhoDirVirtual.Location = New System.Drawing.Point(20, 100)
        Me.caminhoDirVirtual.Name = "caminhoDirVirtual"
        Me.caminhoDirVirtual.ReadOnly = True
        Me.caminhoDirVirtual.Size = New System.Drawing.Size(282, 20)
        Me.caminhoDirVirtual.TabIndex = 5
        '
        'caminhoUauBD
        '
        Me.caminhoUauBD.Location = New System.Drawing.Point(20, 61)
        Me.caminhoUauBD.Name = "caminhoUauBD"
        Me.caminhoUauBD.Size = New System.Drawing.Size(282, 20)
        Me.caminhoUauBD.TabIndex = 4
        '
        'atualizacao
        '
        Me.atualizacao.Controls.Add(Me.versaoInstalada)
        Me.atualizacao.Controls.Add(Me.versaoAtualizador)
        Me.atualizacao.Controls.Add(Me.Label6)
        Me.atualizacao.Controls.Add(Me.Label5)
        Me.atualizacao.Controls.Add(Me.atualizarUauWeb)
        Me.atualizacao.Controls.Add(Me.gravarAtualizacao)
        Me.atualizacao.Controls.Add(Me.Manual)
        Me.atualizacao.Controls.Add(Me.Automatica)
        Me.atualizacao.Location = New System.Drawing.Point(12, 13)
        Me.atualizacao.Name = "atualizacao"
        Me.atualizacao.Size = New System.Drawing.Size(316, 103)
        Me.atualizacao.TabIndex = 0
        Me.atualizacao.TabStop = False
        Me.atualizacao.Text = "Atualização"
        '
        'versaoInstalada
        '
        Me.versaoInstalada.AutoSize = True
        Me.versaoInstalada.Location = New System.Drawing.Point(223, 22)
        Me.versaoInstalada.Name = "versaoInstalada"
        Me.versaoInstalada.Size = New System.Drawing.Size(0, 13)
        Me.versaoInstalada.TabIndex = 7
        '
        'versaoAtualizador
        '
        Me.versaoAtualizador.AutoSize = True
        Me.versaoAtualizador.Location = New System.Drawing.Point(223, 45)
        Me.versaoAtualizador.Name = "versaoAtualizador"
        Me.versaoAtualizador.Size = New System.Drawing.Size(0, 13)
        Me.versaoAtualizador.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(120, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Versão Disponível:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(120, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Versão Instalada:"
        '
        'atualizarUauWeb
        '
        Me.atualizarUauWeb.Location = New System.Drawing.Point(123, 68)
        Me.atualizarUauWeb.Name = "atualizarUauWeb"
        Me.atualizarUauWeb.Size = New System.Drawing.Size(114, 23)
        Me.atualizarUauWeb.TabIndex = 3
        Me.atualizarUauWeb.Text = "Atualizar UAUWeb"
        Me.atualizarUauWeb.UseVisualStyleBackColor = True
        '
        'gravarAtualizacao
        '
        Me.gravarAtualizacao.Location = New System.Drawing.Point(11, 68)
        Me.gravarAtualizacao.Name = "gravarAtualizacao"
        Me.gravarAtualizacao.Size = New System.Drawing.Size(75, 23)
        Me.gravarAtualizacao.TabIndex = 2
        Me.gravarAtualizacao.Text = "Gravar"
        Me.gravarAtualizacao.UseVisualStyleBackColor = True
        '
        'Manual
        '
        Me.Manual.AutoSize = True
        Me.Manual.Location = New System.Drawing.Point(11, 45)
        Me.Manual.Name = "Manual"
        Me.Manual.Size = New System.Drawing.Size(60, 17)
        Me.Manual.TabIndex = 1
        Me.Manual.TabStop = True
        Me.Manual.Text = "Manual"
        Me.Manual.UseVisualStyleBackColor = True
        '
        'Automatica
        '
        Me.Automatica.AutoSize = True
        Me.Automatica.Location = New System.Drawing.Point(11, 22)
        Me.Automatica.Name = "Automatica"
        Me.Automatica.Size = New System.Drawing.Size(78, 17)
        Me.Automatica.TabIndex = 0
        Me.Automatica.TabStop = True
        Me.Automatica.Text = "Automática"
        Me.Automatica.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(504, 83)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Imagem:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 202)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Permissão:"
        '
        'Configurador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(771, 576)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.bar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Configurador"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurador UAU Web"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.logVerificacao.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.atualizacao.ResumeLayout(False)
        Me.atualizacao.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bar As System.Windows.Forms.StatusBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents atualizacao As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents gravarConexaoBD As System.Windows.Forms.Button
    Friend WithEvents caminhoDirVirtual As System.Windows.Forms.TextBox
    Friend WithEvents caminhoUauBD As System.Windows.Forms.TextBox
    Friend WithEvents gravarAtualizacao As System.Windows.Forms.Button
    Friend WithEvents Manual As System.Windows.Forms.RadioButton
    Friend WithEvents Automatica As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents senhaUsuario As System.Windows.Forms.TextBox
    Friend WithEvents loginUsuario As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents atualizarUauWeb As System.Windows.Forms.Button
    Friend WithEvents versaoInstalada As System.Windows.Forms.Label
    Friend WithEvents versaoAtualizador As System.Windows.Forms.Label
    Friend WithEvents logVerificacao As System.Windows.Forms.Panel
    Friend WithEvents verificarUauweb As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents htmlRender As System.Windows.Forms.WebBrowser
    Friend WithEvents caminhoLogoEmpresa As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BindingSource2 As System.Windows.Forms.BindingSource
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
