<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEspelhoDeVendas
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

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detalhes = New System.Windows.Forms.PictureBox()
        Me.lblIdentificador = New System.Windows.Forms.Label()
        Me.txtIdentificador = New System.Windows.Forms.TextBox()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.txtCliente = New System.Windows.Forms.TextBox()
        Me.lblQuantidade = New System.Windows.Forms.Label()
        Me.txtQuantidade = New System.Windows.Forms.TextBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.Detalhes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Detalhes
        '
        Me.Detalhes.BackColor = System.Drawing.SystemColors.Control
        Me.Detalhes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Detalhes.Location = New System.Drawing.Point(73, 37)
        Me.Detalhes.Name = "Detalhes"
        Me.Detalhes.Size = New System.Drawing.Size(183, 194)
        Me.Detalhes.TabIndex = 0
        Me.Detalhes.TabStop = False
        Me.Detalhes.Visible = False
        '
        'lblIdentificador
        '
        Me.lblIdentificador.AutoSize = True
        Me.lblIdentificador.BackColor = System.Drawing.SystemColors.Control
        Me.lblIdentificador.Location = New System.Drawing.Point(82, 67)
        Me.lblIdentificador.Name = "lblIdentificador"
        Me.lblIdentificador.Size = New System.Drawing.Size(65, 13)
        Me.lblIdentificador.TabIndex = 1
        Me.lblIdentificador.Text = "Identificador"
        Me.lblIdentificador.Visible = False
        '
        'txtIdentificador
        '
        Me.txtIdentificador.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtIdentificador.Location = New System.Drawing.Point(82, 83)
        Me.txtIdentificador.Name = "txtIdentificador"
        Me.txtIdentificador.ReadOnly = True
        Me.txtIdentificador.Size = New System.Drawing.Size(163, 20)
        Me.txtIdentificador.TabIndex = 2
        Me.txtIdentificador.Visible = False
        '
        'lblCliente
        '
        Me.lblCliente.AutoSize = True
        Me.lblCliente.BackColor = System.Drawing.SystemColors.Control
        Me.lblCliente.Location = New System.Drawing.Point(82, 106)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(39, 13)
        Me.lblCliente.TabIndex = 3
        Me.lblCliente.Text = "Cliente"
        Me.lblCliente.Visible = False
        '
        'txtCliente
        '
        Me.txtCliente.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtCliente.Location = New System.Drawing.Point(82, 122)
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.ReadOnly = True
        Me.txtCliente.Size = New System.Drawing.Size(163, 20)
        Me.txtCliente.TabIndex = 4
        Me.txtCliente.Visible = False
        '
        'lblQuantidade
        '
        Me.lblQuantidade.AutoSize = True
        Me.lblQuantidade.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuantidade.Location = New System.Drawing.Point(82, 145)
        Me.lblQuantidade.Name = "lblQuantidade"
        Me.lblQuantidade.Size = New System.Drawing.Size(62, 13)
        Me.lblQuantidade.TabIndex = 5
        Me.lblQuantidade.Text = "Quantidade"
        Me.lblQuantidade.Visible = False
        '
        'txtQuantidade
        '
        Me.txtQuantidade.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtQuantidade.Location = New System.Drawing.Point(82, 161)
        Me.txtQuantidade.Name = "txtQuantidade"
        Me.txtQuantidade.ReadOnly = True
        Me.txtQuantidade.Size = New System.Drawing.Size(163, 20)
        Me.txtQuantidade.TabIndex = 6
        Me.txtQuantidade.Visible = False
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.BackColor = System.Drawing.SystemColors.Control
        Me.lblValor.Location = New System.Drawing.Point(82, 184)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(31, 13)
        Me.lblValor.TabIndex = 7
        Me.lblValor.Text = "Valor"
        Me.lblValor.Visible = False
        '
        'txtValor
        '
        Me.txtValor.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtValor.Location = New System.Drawing.Point(82, 200)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.ReadOnly = True
        Me.txtValor.Size = New System.Drawing.Size(163, 20)
        Me.txtValor.TabIndex = 8
        Me.txtValor.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(82, 45)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(45, 13)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.Text = "Label1"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmEspelhoDeVendas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.txtQuantidade)
        Me.Controls.Add(Me.lblQuantidade)
        Me.Controls.Add(Me.txtCliente)
        Me.Controls.Add(Me.lblCliente)
        Me.Controls.Add(Me.txtIdentificador)
        Me.Controls.Add(Me.lblIdentificador)
        Me.Controls.Add(Me.Detalhes)
        Me.Name = "frmEspelhoDeVendas"
        Me.Text = "frmEspelhoDeVendas"
        CType(Me.Detalhes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Detalhes As System.Windows.Forms.PictureBox
    Friend WithEvents lblIdentificador As System.Windows.Forms.Label
    Friend WithEvents txtIdentificador As System.Windows.Forms.TextBox
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents txtCliente As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantidade As System.Windows.Forms.Label
    Friend WithEvents txtQuantidade As System.Windows.Forms.TextBox
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
