Namespace AtualizacoesUAUWebApi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AtualizacoesUAUApi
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
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.cbAceite = New System.Windows.Forms.CheckBox()
        Me.lnkVirtuau = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.wb = New System.Windows.Forms.WebBrowser()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancelar
        '
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.btnCancelar.Location = New System.Drawing.Point(342, 423)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(170, 30)
        Me.btnCancelar.TabIndex = 19
        Me.btnCancelar.Text = "&Cancelar atualização"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'cbAceite
        '
        Me.cbAceite.AutoSize = True
        Me.cbAceite.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.cbAceite.Location = New System.Drawing.Point(12, 389)
        Me.cbAceite.Name = "cbAceite"
        Me.cbAceite.Size = New System.Drawing.Size(373, 22)
        Me.cbAceite.TabIndex = 18
        Me.cbAceite.Text = "li o termo de responsabilidade, e desejo continuar"
        Me.cbAceite.UseVisualStyleBackColor = True
        '
        'lnkVirtuau
        '
        Me.lnkVirtuau.AutoSize = True
        Me.lnkVirtuau.BackColor = System.Drawing.Color.Gainsboro
        Me.lnkVirtuau.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkVirtuau.Location = New System.Drawing.Point(208, 342)
        Me.lnkVirtuau.Name = "lnkVirtuau"
        Me.lnkVirtuau.Size = New System.Drawing.Size(80, 17)
        Me.lnkVirtuau.TabIndex = 17
        Me.lnkVirtuau.TabStop = True
        Me.lnkVirtuau.Text = "Clique aqui"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 316)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(524, 53)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Ficou com dúvidas? Sugerimos a leitura do passo a passo das principais mudanças d" & _
    "e integração.                      para acessar a documentação."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Enabled = False
        Me.btnConfirmar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConfirmar.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.btnConfirmar.Location = New System.Drawing.Point(157, 423)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(170, 30)
        Me.btnConfirmar.TabIndex = 15
        Me.btnConfirmar.Text = "&Desejo continuar"
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'wb
        '
        Me.wb.Dock = System.Windows.Forms.DockStyle.Top
        Me.wb.Location = New System.Drawing.Point(0, 39)
        Me.wb.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wb.Name = "wb"
        Me.wb.Size = New System.Drawing.Size(524, 277)
        Me.wb.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(524, 39)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "TERMO DE RESPONSABILIDADE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AtualizacoesUAUApi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 22.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 466)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.cbAceite)
        Me.Controls.Add(Me.lnkVirtuau)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnConfirmar)
        Me.Controls.Add(Me.wb)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Name = "AtualizacoesUAUApi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Atualizações do sistema"
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents btnCancelar As Button
    Friend WithEvents cbAceite As CheckBox
    Friend WithEvents lnkVirtuau As LinkLabel
    Friend WithEvents Label2 As Label
    Friend WithEvents btnConfirmar As Button
    Friend WithEvents wb As WebBrowser
    Friend WithEvents Label1 As Label
End Class
End Namespace
