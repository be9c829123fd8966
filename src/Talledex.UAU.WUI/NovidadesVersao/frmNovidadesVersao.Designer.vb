Namespace NovidadesVersao
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNovidadesVersao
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
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNovidadesVersao))
        Me.paneltopo = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblModuloDesatualizado = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblNovidades = New System.Windows.Forms.Label()
        Me.lblVersaoAtual = New System.Windows.Forms.Label()
        Me.lblModulo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAtualizacoescriticas = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.tvwVersao = New System.Windows.Forms.TreeView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtFiltro = New System.Windows.Forms.TextBox()
        Me.chkApenasCriticas = New System.Windows.Forms.CheckBox()
        Me.lblSelecaoAtual = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.paneltopo.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'paneltopo
        '
        Me.paneltopo.BackColor = System.Drawing.Color.White
        Me.paneltopo.Controls.Add(Me.LinkLabel1)
        Me.paneltopo.Controls.Add(Me.lblModuloDesatualizado)
        Me.paneltopo.Controls.Add(Me.PictureBox1)
        Me.paneltopo.Controls.Add(Me.lblNovidades)
        Me.paneltopo.Controls.Add(Me.lblVersaoAtual)
        Me.paneltopo.Controls.Add(Me.lblModulo)
        Me.paneltopo.Controls.Add(Me.Label2)
        Me.paneltopo.Controls.Add(Me.Label1)
        Me.paneltopo.Controls.Add(Me.lblAtualizacoescriticas)
        Me.paneltopo.Dock = System.Windows.Forms.DockStyle.Top
        Me.paneltopo.Location = New System.Drawing.Point(0, 0)
        Me.paneltopo.Name = "paneltopo"
        Me.paneltopo.Size = New System.Drawing.Size(935, 106)
        Me.paneltopo.TabIndex = 2
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(0, 90)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(222, 13)
        Me.LinkLabel1.TabIndex = 25
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Clique aqui para atualizar a lista de novidades"
        '
        'lblModuloDesatualizado
        '
        Me.lblModuloDesatualizado.AutoSize = True
        Me.lblModuloDesatualizado.BackColor = System.Drawing.Color.White
        Me.lblModuloDesatualizado.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblModuloDesatualizado.ForeColor = System.Drawing.Color.Tomato
        Me.lblModuloDesatualizado.Location = New System.Drawing.Point(665, 52)
        Me.lblModuloDesatualizado.Name = "lblModuloDesatualizado"
        Me.lblModuloDesatualizado.Size = New System.Drawing.Size(269, 17)
        Me.lblModuloDesatualizado.TabIndex = 23
        Me.lblModuloDesatualizado.Text = "Atenção! Seu módulo está desatualizado."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(184, 65)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'lblNovidades
        '
        Me.lblNovidades.AutoSize = True
        Me.lblNovidades.Font = New System.Drawing.Font("Constantia", 45.0!, System.Drawing.FontStyle.Italic)
        Me.lblNovidades.ForeColor = System.Drawing.Color.Teal
        Me.lblNovidades.Location = New System.Drawing.Point(200, 9)
        Me.lblNovidades.Name = "lblNovidades"
        Me.lblNovidades.Size = New System.Drawing.Size(293, 73)
        Me.lblNovidades.TabIndex = 11
        Me.lblNovidades.Text = "Novidades"
        '
        'lblVersaoAtual
        '
        Me.lblVersaoAtual.AutoSize = True
        Me.lblVersaoAtual.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblVersaoAtual.ForeColor = System.Drawing.Color.Tomato
        Me.lblVersaoAtual.Location = New System.Drawing.Point(753, 34)
        Me.lblVersaoAtual.Name = "lblVersaoAtual"
        Me.lblVersaoAtual.Size = New System.Drawing.Size(72, 16)
        Me.lblVersaoAtual.TabIndex = 3
        Me.lblVersaoAtual.Text = "9.99.9999"
        '
        'lblModulo
        '
        Me.lblModulo.AutoSize = True
        Me.lblModulo.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblModulo.ForeColor = System.Drawing.Color.Tomato
        Me.lblModulo.Location = New System.Drawing.Point(753, 16)
        Me.lblModulo.Name = "lblModulo"
        Me.lblModulo.Size = New System.Drawing.Size(88, 16)
        Me.lblModulo.TabIndex = 2
        Me.lblModulo.Text = "ModuloTeste"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Teal
        Me.Label2.Location = New System.Drawing.Point(665, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Versão Atual:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Location = New System.Drawing.Point(665, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Módulo:"
        '
        'lblAtualizacoescriticas
        '
        Me.lblAtualizacoescriticas.AutoSize = True
        Me.lblAtualizacoescriticas.BackColor = System.Drawing.Color.Transparent
        Me.lblAtualizacoescriticas.Font = New System.Drawing.Font("Constantia", 35.0!, System.Drawing.FontStyle.Italic)
        Me.lblAtualizacoescriticas.ForeColor = System.Drawing.Color.Tomato
        Me.lblAtualizacoescriticas.Location = New System.Drawing.Point(203, 20)
        Me.lblAtualizacoescriticas.Name = "lblAtualizacoescriticas"
        Me.lblAtualizacoescriticas.Size = New System.Drawing.Size(441, 58)
        Me.lblAtualizacoescriticas.TabIndex = 24
        Me.lblAtualizacoescriticas.Text = "Atualizações críticas"
        Me.lblAtualizacoescriticas.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 106)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tvwVersao)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(935, 333)
        Me.SplitContainer1.SplitterDistance = 201
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 3
        '
        'tvwVersao
        '
        Me.tvwVersao.BackColor = System.Drawing.Color.White
        Me.tvwVersao.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvwVersao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwVersao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwVersao.ForeColor = System.Drawing.Color.DodgerBlue
        Me.tvwVersao.FullRowSelect = True
        Me.tvwVersao.HideSelection = False
        Me.tvwVersao.HotTracking = True
        Me.tvwVersao.Location = New System.Drawing.Point(0, 0)
        Me.tvwVersao.Name = "tvwVersao"
        Me.tvwVersao.ShowNodeToolTips = True
        Me.tvwVersao.Size = New System.Drawing.Size(201, 333)
        Me.tvwVersao.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.WebBrowser1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 52)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(732, 281)
        Me.Panel3.TabIndex = 3
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowNavigation = False
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(732, 281)
        Me.WebBrowser1.TabIndex = 2
        Me.WebBrowser1.Url = New System.Uri("", System.UriKind.Relative)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.txtFiltro)
        Me.Panel2.Controls.Add(Me.chkApenasCriticas)
        Me.Panel2.Controls.Add(Me.lblSelecaoAtual)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(732, 52)
        Me.Panel2.TabIndex = 2
        '
        'txtFiltro
        '
        Me.txtFiltro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFiltro.Font = New System.Drawing.Font("Book Antiqua", 10.0!)
        Me.txtFiltro.ForeColor = System.Drawing.Color.DodgerBlue
        Me.txtFiltro.Location = New System.Drawing.Point(156, 25)
        Me.txtFiltro.Name = "txtFiltro"
        Me.txtFiltro.Size = New System.Drawing.Size(159, 24)
        Me.txtFiltro.TabIndex = 17
        Me.txtFiltro.WordWrap = False
        '
        'chkApenasCriticas
        '
        Me.chkApenasCriticas.AutoSize = True
        Me.chkApenasCriticas.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkApenasCriticas.ForeColor = System.Drawing.Color.Teal
        Me.chkApenasCriticas.Location = New System.Drawing.Point(472, 29)
        Me.chkApenasCriticas.Name = "chkApenasCriticas"
        Me.chkApenasCriticas.Size = New System.Drawing.Size(245, 22)
        Me.chkApenasCriticas.TabIndex = 20
        Me.chkApenasCriticas.Text = "Mostrar apenas Atualizações críticas"
        Me.chkApenasCriticas.UseVisualStyleBackColor = True
        '
        'lblSelecaoAtual
        '
        Me.lblSelecaoAtual.AutoSize = True
        Me.lblSelecaoAtual.Font = New System.Drawing.Font("Book Antiqua", 12.0!)
        Me.lblSelecaoAtual.ForeColor = System.Drawing.Color.Tomato
        Me.lblSelecaoAtual.Location = New System.Drawing.Point(153, 4)
        Me.lblSelecaoAtual.Name = "lblSelecaoAtual"
        Me.lblSelecaoAtual.Size = New System.Drawing.Size(73, 20)
        Me.lblSelecaoAtual.TabIndex = 19
        Me.lblSelecaoAtual.Text = "9.99.9999"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Book Antiqua", 12.0!)
        Me.TextBox1.ForeColor = System.Drawing.Color.Teal
        Me.TextBox1.Location = New System.Drawing.Point(10, 27)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(91, 20)
        Me.TextBox1.TabIndex = 18
        Me.TextBox1.Text = "Filtrar por :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Book Antiqua", 12.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Teal
        Me.Label5.Location = New System.Drawing.Point(4, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 20)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Versão selecionada:"
        '
        'frmNovidadesVersao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(935, 439)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.paneltopo)
        Me.Name = "frmNovidadesVersao"
        Me.ShowIcon = False
        Me.Text = "Novidades das versões"
        Me.paneltopo.ResumeLayout(False)
        Me.paneltopo.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblVersaoAtual As Label
    Friend WithEvents lblModulo As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents paneltopo As Panel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents tvwVersao As TreeView
    Friend WithEvents lblNovidades As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents Panel2 As Panel
    Friend WithEvents chkApenasCriticas As CheckBox
    Friend WithEvents lblSelecaoAtual As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents txtFiltro As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents lblModuloDesatualizado As Label
    Friend WithEvents lblAtualizacoescriticas As Label
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
End Namespace
