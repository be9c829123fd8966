<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodigoServicoMunicipioForms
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gridCodigoServico = New System.Windows.Forms.DataGridView()
        Me.btnSelecionar = New System.Windows.Forms.Button()
        Me.CodServico_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumCsf_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PorcBaseCalculoISS_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PorcISS_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeduzirISS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReterISS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodTributacaoMunicipio_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NaturezaOperacao_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RegimeEspecialTributacao_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumCid_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReterISSNoMunicipio_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeduzirNfISS_csfp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.gridCodigoServico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridCodigoServico
        '
        Me.gridCodigoServico.AllowUserToAddRows = False
        Me.gridCodigoServico.AllowUserToDeleteRows = False
        Me.gridCodigoServico.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.gridCodigoServico.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.gridCodigoServico.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gridCodigoServico.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridCodigoServico.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodServico_csfp, Me.NumCsf_csfp, Me.PorcBaseCalculoISS_csfp, Me.PorcISS_csfp, Me.DeduzirISS, Me.ReterISS, Me.CodTributacaoMunicipio_csfp, Me.NaturezaOperacao_csfp, Me.RegimeEspecialTributacao_csfp, Me.NumCid_csfp, Me.ReterISSNoMunicipio_csfp, Me.DeduzirNfISS_csfp})
        Me.gridCodigoServico.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridCodigoServico.Location = New System.Drawing.Point(0, 0)
        Me.gridCodigoServico.MultiSelect = False
        Me.gridCodigoServico.Name = "gridCodigoServico"
        Me.gridCodigoServico.ReadOnly = True
        Me.gridCodigoServico.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridCodigoServico.ShowCellErrors = False
        Me.gridCodigoServico.ShowCellToolTips = False
        Me.gridCodigoServico.ShowEditingIcon = False
        Me.gridCodigoServico.ShowRowErrors = False
        Me.gridCodigoServico.Size = New System.Drawing.Size(702, 103)
        Me.gridCodigoServico.TabIndex = 0
        '
        'btnSelecionar
        '
        Me.btnSelecionar.Location = New System.Drawing.Point(608, 109)
        Me.btnSelecionar.Name = "btnSelecionar"
        Me.btnSelecionar.Size = New System.Drawing.Size(75, 23)
        Me.btnSelecionar.TabIndex = 1
        Me.btnSelecionar.Text = "Selecionar"
        Me.btnSelecionar.UseVisualStyleBackColor = True
        '
        'CodServico_csfp
        '
        Me.CodServico_csfp.DataPropertyName = "CodServico_csfp"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.CodServico_csfp.DefaultCellStyle = DataGridViewCellStyle1
        Me.CodServico_csfp.HeaderText = "Código de serviço NFS-e"
        Me.CodServico_csfp.Name = "CodServico_csfp"
        Me.CodServico_csfp.ReadOnly = True
        '
        'NumCsf_csfp
        '
        Me.NumCsf_csfp.DataPropertyName = "NumCsf_csfp"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.NumCsf_csfp.DefaultCellStyle = DataGridViewCellStyle2
        Me.NumCsf_csfp.HeaderText = "Código serv. fiscal"
        Me.NumCsf_csfp.Name = "NumCsf_csfp"
        Me.NumCsf_csfp.ReadOnly = True
        Me.NumCsf_csfp.Width = 250
        '
        'PorcBaseCalculoISS_csfp
        '
        Me.PorcBaseCalculoISS_csfp.DataPropertyName = "PorcBaseCalculoISS_csfp"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.PorcBaseCalculoISS_csfp.DefaultCellStyle = DataGridViewCellStyle3
        Me.PorcBaseCalculoISS_csfp.HeaderText = "% base cálculo"
        Me.PorcBaseCalculoISS_csfp.Name = "PorcBaseCalculoISS_csfp"
        Me.PorcBaseCalculoISS_csfp.ReadOnly = True
        Me.PorcBaseCalculoISS_csfp.Visible = False
        Me.PorcBaseCalculoISS_csfp.Width = 90
        '
        'PorcISS_csfp
        '
        Me.PorcISS_csfp.DataPropertyName = "PorcISS_csfp"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.PorcISS_csfp.DefaultCellStyle = DataGridViewCellStyle4
        Me.PorcISS_csfp.HeaderText = "% ISS"
        Me.PorcISS_csfp.Name = "PorcISS_csfp"
        Me.PorcISS_csfp.ReadOnly = True
        Me.PorcISS_csfp.Width = 90
        '
        'DeduzirISS
        '
        Me.DeduzirISS.DataPropertyName = "DeduzirISS"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DeduzirISS.DefaultCellStyle = DataGridViewCellStyle5
        Me.DeduzirISS.HeaderText = "Deduzir ISS"
        Me.DeduzirISS.Name = "DeduzirISS"
        Me.DeduzirISS.ReadOnly = True
        Me.DeduzirISS.Visible = False
        Me.DeduzirISS.Width = 80
        '
        'ReterISS
        '
        Me.ReterISS.DataPropertyName = "ReterISS"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.ReterISS.DefaultCellStyle = DataGridViewCellStyle6
        Me.ReterISS.HeaderText = "Reter ISS"
        Me.ReterISS.Name = "ReterISS"
        Me.ReterISS.ReadOnly = True
        Me.ReterISS.Visible = False
        Me.ReterISS.Width = 80
        '
        'CodTributacaoMunicipio_csfp
        '
        Me.CodTributacaoMunicipio_csfp.DataPropertyName = "CodTributacaoMunicipio_csfp"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.CodTributacaoMunicipio_csfp.DefaultCellStyle = DataGridViewCellStyle7
        Me.CodTributacaoMunicipio_csfp.HeaderText = "Código tributação"
        Me.CodTributacaoMunicipio_csfp.Name = "CodTributacaoMunicipio_csfp"
        Me.CodTributacaoMunicipio_csfp.ReadOnly = True
        Me.CodTributacaoMunicipio_csfp.Visible = False
        Me.CodTributacaoMunicipio_csfp.Width = 63
        '
        'NaturezaOperacao_csfp
        '
        Me.NaturezaOperacao_csfp.DataPropertyName = "NaturezaOperacao_csfp"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.NaturezaOperacao_csfp.DefaultCellStyle = DataGridViewCellStyle8
        Me.NaturezaOperacao_csfp.HeaderText = "Natureza da operação"
        Me.NaturezaOperacao_csfp.Name = "NaturezaOperacao_csfp"
        Me.NaturezaOperacao_csfp.ReadOnly = True
        Me.NaturezaOperacao_csfp.Visible = False
        Me.NaturezaOperacao_csfp.Width = 63
        '
        'RegimeEspecialTributacao_csfp
        '
        Me.RegimeEspecialTributacao_csfp.DataPropertyName = "RegimeEspecialTributacao_csfp"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.RegimeEspecialTributacao_csfp.DefaultCellStyle = DataGridViewCellStyle9
        Me.RegimeEspecialTributacao_csfp.HeaderText = "Regime especial tributação"
        Me.RegimeEspecialTributacao_csfp.Name = "RegimeEspecialTributacao_csfp"
        Me.RegimeEspecialTributacao_csfp.ReadOnly = True
        Me.RegimeEspecialTributacao_csfp.Visible = False
        Me.RegimeEspecialTributacao_csfp.Width = 64
        '
        'NumCid_csfp
        '
        Me.NumCid_csfp.DataPropertyName = "NumCid_csfp"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.NumCid_csfp.DefaultCellStyle = DataGridViewCellStyle10
        Me.NumCid_csfp.HeaderText = "Município"
        Me.NumCid_csfp.Name = "NumCid_csfp"
        Me.NumCid_csfp.ReadOnly = True
        Me.NumCid_csfp.Width = 200
        '
        'ReterISSNoMunicipio_csfp
        '
        Me.ReterISSNoMunicipio_csfp.DataPropertyName = "ReterISSNoMunicipio_csfp"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.ReterISSNoMunicipio_csfp.DefaultCellStyle = DataGridViewCellStyle11
        Me.ReterISSNoMunicipio_csfp.HeaderText = ""
        Me.ReterISSNoMunicipio_csfp.Name = "ReterISSNoMunicipio_csfp"
        Me.ReterISSNoMunicipio_csfp.ReadOnly = True
        Me.ReterISSNoMunicipio_csfp.Visible = False
        Me.ReterISSNoMunicipio_csfp.Width = 63
        '
        'DeduzirNfISS_csfp
        '
        Me.DeduzirNfISS_csfp.DataPropertyName = "DeduzirNfISS_csfp"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DeduzirNfISS_csfp.DefaultCellStyle = DataGridViewCellStyle12
        Me.DeduzirNfISS_csfp.HeaderText = ""
        Me.DeduzirNfISS_csfp.Name = "DeduzirNfISS_csfp"
        Me.DeduzirNfISS_csfp.ReadOnly = True
        Me.DeduzirNfISS_csfp.Visible = False
        Me.DeduzirNfISS_csfp.Width = 63
        '
        'CodigoServicoMunicipioForms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 141)
        Me.Controls.Add(Me.btnSelecionar)
        Me.Controls.Add(Me.gridCodigoServico)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CodigoServicoMunicipioForms"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Código de serviço do município"
        CType(Me.gridCodigoServico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridCodigoServico As System.Windows.Forms.DataGridView
    Friend WithEvents btnSelecionar As System.Windows.Forms.Button
    Friend WithEvents CodServico_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumCsf_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PorcBaseCalculoISS_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PorcISS_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeduzirISS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReterISS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodTributacaoMunicipio_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NaturezaOperacao_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RegimeEspecialTributacao_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumCid_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReterISSNoMunicipio_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeduzirNfISS_csfp As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
