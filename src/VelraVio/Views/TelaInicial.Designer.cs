namespace VelraVio.Views
{
    partial class TelaInicial
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle8 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(TelaInicial));
            this.btnCompilarComponentes = new System.Windows.Forms.Button();
            this.txtVersao = new System.Windows.Forms.TextBox();
            this.dgvComponentes = new System.Windows.Forms.DataGridView();
            this.comSelecionado = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.Ordem = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Componente = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.VersaoAtual = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.comVersaoAGerar = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.VersaoGerada = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.TipoComponente = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Status = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Tempo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.TempoInicio = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.cbxMarcarComponentes = new System.Windows.Forms.CheckBox();
            this.btnCancelarComponentes = new System.Windows.Forms.Button();
            this.tbcGeral = new System.Windows.Forms.TabControl();
            this.tbpComponentes = new System.Windows.Forms.TabPage();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.panel1 = new System.Windows.Forms.Panel();
            this.gbxOutOfMemory = new System.Windows.Forms.GroupBox();
            this.rdgVB6Reduzido = new System.Windows.Forms.RadioButton();
            this.rdgVB6completo = new System.Windows.Forms.RadioButton();
            this.btnAbrirPastaLocal = new System.Windows.Forms.Button();
            this.btnRegistros = new System.Windows.Forms.Button();
            this.btnAjusteRapido = new System.Windows.Forms.Button();
            this.txtNomeBranch = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.cbxCopiarComponentes = new System.Windows.Forms.CheckBox();
            this.cbxCheckOutComponentes = new System.Windows.Forms.CheckBox();
            this.gbxCompilacao = new System.Windows.Forms.GroupBox();
            this.rdgVB6Release = new System.Windows.Forms.RadioButton();
            this.rdgVB6Debug = new System.Windows.Forms.RadioButton();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.btnVersaoComponentesAplicar = new System.Windows.Forms.Button();
            this.gbxProjetos = new System.Windows.Forms.GroupBox();
            this.rdgVB6Modulo = new System.Windows.Forms.RadioButton();
            this.rdgVB6Grupo = new System.Windows.Forms.RadioButton();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            this.panel6 = new System.Windows.Forms.Panel();
            this.label5 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.dgvComponentesFixo = new System.Windows.Forms.DataGridView();
            this.comfSelecionado = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.dataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn5 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.comfVersaoAGerar = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn7 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn8 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn9 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Tempo1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.TempoInicio1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel10 = new System.Windows.Forms.Panel();
            this.cbxMarcarComponentesFixo = new System.Windows.Forms.CheckBox();
            this.label1 = new System.Windows.Forms.Label();
            this.tbpModulos = new System.Windows.Forms.TabPage();
            this.splitContainer3 = new System.Windows.Forms.SplitContainer();
            this.panel3 = new System.Windows.Forms.Panel();
            this.cbxContinuarCompilacaoModulos = new System.Windows.Forms.CheckBox();
            this.cbxMarcarModulos = new System.Windows.Forms.CheckBox();
            this.cbxCheckOutModulos = new System.Windows.Forms.CheckBox();
            this.gbxSaidaArquivos = new System.Windows.Forms.GroupBox();
            this.btnCopiarComponentesExternos = new System.Windows.Forms.Button();
            this.btnCopiarProjetos = new System.Windows.Forms.Button();
            this.cbxCopiarModulos = new System.Windows.Forms.CheckBox();
            this.btnBuscarLocalSaida = new System.Windows.Forms.Button();
            this.txtLocalSaida = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.gbxBeta = new System.Windows.Forms.GroupBox();
            this.rdgVB6DRADEVIOBeta = new System.Windows.Forms.RadioButton();
            this.rdgVB6DRADEVIONormal = new System.Windows.Forms.RadioButton();
            this.btnCompilarModulos = new System.Windows.Forms.Button();
            this.btnCancelarModulos = new System.Windows.Forms.Button();
            this.splitContainer4 = new System.Windows.Forms.SplitContainer();
            this.splitContainer6 = new System.Windows.Forms.SplitContainer();
            this.panel8 = new System.Windows.Forms.Panel();
            this.btnGravarConfig = new System.Windows.Forms.Button();
            this.label7 = new System.Windows.Forms.Label();
            this.cbxCheckOutConfigJson = new System.Windows.Forms.CheckBox();
            this.dgvModulos = new System.Windows.Forms.DataGridView();
            this.modSelecionado = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.modID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.modGrupo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colModulo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colVersaoModuloAtual = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.modVersaoAGerar = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.VersaoCompilada = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.conStatusModulo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Tempo2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.TempoInicio2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.label8 = new System.Windows.Forms.Label();
            this.splitContainer5 = new System.Windows.Forms.SplitContainer();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnRecarregarVBP = new System.Windows.Forms.Button();
            this.btnGravarVBP = new System.Windows.Forms.Button();
            this.panel4 = new System.Windows.Forms.Panel();
            this.dgvModulosLinhas = new System.Windows.Forms.DataGridView();
            this.Numero = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Removido = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.Linha = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel9 = new System.Windows.Forms.Panel();
            this.txtFiltro = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.lblStatusMensagens = new TextProgressBar();
            ((System.ComponentModel.ISupportInitialize)(this.dgvComponentes)).BeginInit();
            this.tbcGeral.SuspendLayout();
            this.tbpComponentes.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.gbxOutOfMemory.SuspendLayout();
            this.gbxCompilacao.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.gbxProjetos.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).BeginInit();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvComponentesFixo)).BeginInit();
            this.panel10.SuspendLayout();
            this.tbpModulos.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer3)).BeginInit();
            this.splitContainer3.Panel1.SuspendLayout();
            this.splitContainer3.Panel2.SuspendLayout();
            this.splitContainer3.SuspendLayout();
            this.panel3.SuspendLayout();
            this.gbxSaidaArquivos.SuspendLayout();
            this.gbxBeta.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer4)).BeginInit();
            this.splitContainer4.Panel1.SuspendLayout();
            this.splitContainer4.Panel2.SuspendLayout();
            this.splitContainer4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer6)).BeginInit();
            this.splitContainer6.Panel1.SuspendLayout();
            this.splitContainer6.Panel2.SuspendLayout();
            this.splitContainer6.SuspendLayout();
            this.panel8.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvModulos)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer5)).BeginInit();
            this.splitContainer5.Panel1.SuspendLayout();
            this.splitContainer5.Panel2.SuspendLayout();
            this.splitContainer5.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvModulosLinhas)).BeginInit();
            this.panel9.SuspendLayout();
            this.panel7.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnCompilarComponentes
            // 
            this.btnCompilarComponentes.Location = new System.Drawing.Point(808, 22);
            this.btnCompilarComponentes.Name = "btnCompilarComponentes";
            this.btnCompilarComponentes.Size = new System.Drawing.Size(100, 29);
            this.btnCompilarComponentes.TabIndex = 7;
            this.btnCompilarComponentes.Text = "Compilar";
            this.btnCompilarComponentes.UseVisualStyleBackColor = true;
            // 
            // txtVersao
            // 
            this.txtVersao.Location = new System.Drawing.Point(6, 20);
            this.txtVersao.Name = "txtVersao";
            this.txtVersao.Size = new System.Drawing.Size(84, 20);
            this.txtVersao.TabIndex = 4;
            this.txtVersao.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtVersao_KeyPress);
            // 
            // dgvComponentes
            // 
            this.dgvComponentes.AllowUserToAddRows = false;
            this.dgvComponentes.AllowUserToDeleteRows = false;
            this.dgvComponentes.BackgroundColor = System.Drawing.Color.White;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvComponentes.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.dgvComponentes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvComponentes.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.comSelecionado,
            this.Ordem,
            this.Componente,
            this.VersaoAtual,
            this.comVersaoAGerar,
            this.VersaoGerada,
            this.TipoComponente,
            this.Status,
            this.Tempo,
            this.TempoInicio});
            this.dgvComponentes.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvComponentes.Location = new System.Drawing.Point(0, 18);
            this.dgvComponentes.Name = "dgvComponentes";
            this.dgvComponentes.RowHeadersVisible = false;
            this.dgvComponentes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgvComponentes.Size = new System.Drawing.Size(1176, 282);
            this.dgvComponentes.TabIndex = 9;
            // 
            // comSelecionado
            // 
            this.comSelecionado.DataPropertyName = "Selecionado";
            this.comSelecionado.HeaderText = "?";
            this.comSelecionado.Name = "comSelecionado";
            this.comSelecionado.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.comSelecionado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.comSelecionado.Width = 30;
            // 
            // Ordem
            // 
            this.Ordem.DataPropertyName = "Ordem";
            this.Ordem.HeaderText = "Ordem";
            this.Ordem.Name = "Ordem";
            this.Ordem.ReadOnly = true;
            this.Ordem.Width = 50;
            // 
            // Componente
            // 
            this.Componente.DataPropertyName = "Componente";
            this.Componente.HeaderText = "Componente";
            this.Componente.Name = "Componente";
            this.Componente.ReadOnly = true;
            this.Componente.Width = 250;
            // 
            // VersaoAtual
            // 
            this.VersaoAtual.DataPropertyName = "VersaoAtual";
            this.VersaoAtual.HeaderText = "Versão Assembly";
            this.VersaoAtual.Name = "VersaoAtual";
            this.VersaoAtual.ReadOnly = true;
            this.VersaoAtual.Width = 80;
            // 
            // comVersaoAGerar
            // 
            this.comVersaoAGerar.DataPropertyName = "VersaoAGerar";
            this.comVersaoAGerar.HeaderText = "Versão Compilar";
            this.comVersaoAGerar.Name = "comVersaoAGerar";
            this.comVersaoAGerar.Width = 80;
            // 
            // VersaoGerada
            // 
            this.VersaoGerada.DataPropertyName = "VersaoGerada";
            this.VersaoGerada.HeaderText = "Versão Disco";
            this.VersaoGerada.Name = "VersaoGerada";
            this.VersaoGerada.ReadOnly = true;
            this.VersaoGerada.Width = 80;
            // 
            // TipoComponente
            // 
            this.TipoComponente.DataPropertyName = "TipoComponente";
            this.TipoComponente.HeaderText = "Tipo";
            this.TipoComponente.Name = "TipoComponente";
            this.TipoComponente.ReadOnly = true;
            this.TipoComponente.Width = 150;
            // 
            // Status
            // 
            this.Status.DataPropertyName = "Status";
            this.Status.HeaderText = "Status";
            this.Status.Name = "Status";
            this.Status.ReadOnly = true;
            this.Status.Width = 120;
            // 
            // Tempo
            // 
            this.Tempo.DataPropertyName = "Tempo";
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.Tempo.DefaultCellStyle = dataGridViewCellStyle2;
            this.Tempo.HeaderText = "Tempo Gasto";
            this.Tempo.Name = "Tempo";
            this.Tempo.ReadOnly = true;
            this.Tempo.Width = 80;
            // 
            // TempoInicio
            // 
            this.TempoInicio.DataPropertyName = "TempoInicio";
            this.TempoInicio.HeaderText = "Tempo";
            this.TempoInicio.Name = "TempoInicio";
            this.TempoInicio.ReadOnly = true;
            this.TempoInicio.Visible = false;
            // 
            // cbxMarcarComponentes
            // 
            this.cbxMarcarComponentes.AutoSize = true;
            this.cbxMarcarComponentes.Location = new System.Drawing.Point(7, 100);
            this.cbxMarcarComponentes.Name = "cbxMarcarComponentes";
            this.cbxMarcarComponentes.Size = new System.Drawing.Size(92, 17);
            this.cbxMarcarComponentes.TabIndex = 8;
            this.cbxMarcarComponentes.Text = "Marcar Todos";
            this.cbxMarcarComponentes.UseVisualStyleBackColor = true;
            // 
            // btnCancelarComponentes
            // 
            this.btnCancelarComponentes.Enabled = false;
            this.btnCancelarComponentes.Location = new System.Drawing.Point(936, 22);
            this.btnCancelarComponentes.Name = "btnCancelarComponentes";
            this.btnCancelarComponentes.Size = new System.Drawing.Size(100, 29);
            this.btnCancelarComponentes.TabIndex = 14;
            this.btnCancelarComponentes.Text = "Cancelar";
            this.btnCancelarComponentes.UseVisualStyleBackColor = true;
            // 
            // tbcGeral
            // 
            this.tbcGeral.Controls.Add(this.tbpComponentes);
            this.tbcGeral.Controls.Add(this.tbpModulos);
            this.tbcGeral.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tbcGeral.Location = new System.Drawing.Point(5, 5);
            this.tbcGeral.Name = "tbcGeral";
            this.tbcGeral.SelectedIndex = 0;
            this.tbcGeral.Size = new System.Drawing.Size(1192, 646);
            this.tbcGeral.TabIndex = 21;
            // 
            // tbpComponentes
            // 
            this.tbpComponentes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbpComponentes.Controls.Add(this.splitContainer1);
            this.tbpComponentes.Location = new System.Drawing.Point(4, 22);
            this.tbpComponentes.Name = "tbpComponentes";
            this.tbpComponentes.Padding = new System.Windows.Forms.Padding(3);
            this.tbpComponentes.Size = new System.Drawing.Size(1184, 620);
            this.tbpComponentes.TabIndex = 0;
            this.tbpComponentes.Text = "Componentes DRADEVIO";
            this.tbpComponentes.UseVisualStyleBackColor = true;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer1.Location = new System.Drawing.Point(3, 3);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.panel1);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.splitContainer2);
            this.splitContainer1.Size = new System.Drawing.Size(1176, 612);
            this.splitContainer1.SplitterDistance = 123;
            this.splitContainer1.TabIndex = 11;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.gbxOutOfMemory);
            this.panel1.Controls.Add(this.btnAbrirPastaLocal);
            this.panel1.Controls.Add(this.btnRegistros);
            this.panel1.Controls.Add(this.btnAjusteRapido);
            this.panel1.Controls.Add(this.txtNomeBranch);
            this.panel1.Controls.Add(this.label9);
            this.panel1.Controls.Add(this.cbxCopiarComponentes);
            this.panel1.Controls.Add(this.cbxCheckOutComponentes);
            this.panel1.Controls.Add(this.cbxMarcarComponentes);
            this.panel1.Controls.Add(this.btnCancelarComponentes);
            this.panel1.Controls.Add(this.btnCompilarComponentes);
            this.panel1.Controls.Add(this.gbxCompilacao);
            this.panel1.Controls.Add(this.groupBox2);
            this.panel1.Controls.Add(this.gbxProjetos);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1176, 123);
            this.panel1.TabIndex = 0;
            // 
            // gbxOutOfMemory
            // 
            this.gbxOutOfMemory.Controls.Add(this.rdgVB6Reduzido);
            this.gbxOutOfMemory.Controls.Add(this.rdgVB6completo);
            this.gbxOutOfMemory.Location = new System.Drawing.Point(617, 4);
            this.gbxOutOfMemory.Name = "gbxOutOfMemory";
            this.gbxOutOfMemory.Size = new System.Drawing.Size(163, 55);
            this.gbxOutOfMemory.TabIndex = 22;
            this.gbxOutOfMemory.TabStop = false;
            this.gbxOutOfMemory.Text = "Abrir Grupos VB6 de forma";
            // 
            // rdgVB6Reduzido
            // 
            this.rdgVB6Reduzido.AutoSize = true;
            this.rdgVB6Reduzido.Location = new System.Drawing.Point(81, 22);
            this.rdgVB6Reduzido.Name = "rdgVB6Reduzido";
            this.rdgVB6Reduzido.Size = new System.Drawing.Size(70, 17);
            this.rdgVB6Reduzido.TabIndex = 1;
            this.rdgVB6Reduzido.Text = "Reduzida";
            this.rdgVB6Reduzido.UseVisualStyleBackColor = true;
            // 
            // rdgVB6completo
            // 
            this.rdgVB6completo.AutoSize = true;
            this.rdgVB6completo.Checked = true;
            this.rdgVB6completo.Location = new System.Drawing.Point(6, 22);
            this.rdgVB6completo.Name = "rdgVB6completo";
            this.rdgVB6completo.Size = new System.Drawing.Size(69, 17);
            this.rdgVB6completo.TabIndex = 0;
            this.rdgVB6completo.TabStop = true;
            this.rdgVB6completo.Text = "Completa";
            this.rdgVB6completo.UseVisualStyleBackColor = true;
            // 
            // btnAbrirPastaLocal
            // 
            this.btnAbrirPastaLocal.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnAbrirPastaLocal.Image = global::VelraVio.Properties.Resources.LoadMap_16x16;
            this.btnAbrirPastaLocal.Location = new System.Drawing.Point(1129, 63);
            this.btnAbrirPastaLocal.Name = "btnAbrirPastaLocal";
            this.btnAbrirPastaLocal.Size = new System.Drawing.Size(30, 29);
            this.btnAbrirPastaLocal.TabIndex = 21;
            this.btnAbrirPastaLocal.UseVisualStyleBackColor = true;
            // 
            // btnRegistros
            // 
            this.btnRegistros.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnRegistros.Image = global::VelraVio.Properties.Resources.IDE_16x16;
            this.btnRegistros.Location = new System.Drawing.Point(1129, 22);
            this.btnRegistros.Name = "btnRegistros";
            this.btnRegistros.Size = new System.Drawing.Size(30, 29);
            this.btnRegistros.TabIndex = 20;
            this.btnRegistros.UseVisualStyleBackColor = true;
            // 
            // btnAjusteRapido
            // 
            this.btnAjusteRapido.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnAjusteRapido.Image = global::VelraVio.Properties.Resources.AjustarModulos_16x16;
            this.btnAjusteRapido.Location = new System.Drawing.Point(1071, 22);
            this.btnAjusteRapido.Name = "btnAjusteRapido";
            this.btnAjusteRapido.Size = new System.Drawing.Size(30, 29);
            this.btnAjusteRapido.TabIndex = 19;
            this.btnAjusteRapido.UseVisualStyleBackColor = true;
            // 
            // txtNomeBranch
            // 
            this.txtNomeBranch.Location = new System.Drawing.Point(114, 68);
            this.txtNomeBranch.Name = "txtNomeBranch";
            this.txtNomeBranch.ReadOnly = true;
            this.txtNomeBranch.Size = new System.Drawing.Size(1009, 20);
            this.txtNomeBranch.TabIndex = 18;
            this.txtNomeBranch.TabStop = false;
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(4, 72);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(103, 13);
            this.label9.TabIndex = 17;
            this.label9.Text = "Caminho do Branch:";
            // 
            // cbxCopiarComponentes
            // 
            this.cbxCopiarComponentes.AutoSize = true;
            this.cbxCopiarComponentes.Location = new System.Drawing.Point(878, 100);
            this.cbxCopiarComponentes.Name = "cbxCopiarComponentes";
            this.cbxCopiarComponentes.Size = new System.Drawing.Size(286, 17);
            this.cbxCopiarComponentes.TabIndex = 16;
            this.cbxCopiarComponentes.Text = "Copiar componentes compilados para a pasta de saída";
            this.cbxCopiarComponentes.UseVisualStyleBackColor = true;
            // 
            // cbxCheckOutComponentes
            // 
            this.cbxCheckOutComponentes.AutoSize = true;
            this.cbxCheckOutComponentes.Location = new System.Drawing.Point(326, 100);
            this.cbxCheckOutComponentes.Name = "cbxCheckOutComponentes";
            this.cbxCheckOutComponentes.Size = new System.Drawing.Size(325, 17);
            this.cbxCheckOutComponentes.TabIndex = 15;
            this.cbxCheckOutComponentes.Text = "Executar Check Out nos arquivos de projeto e versão alterados";
            this.cbxCheckOutComponentes.UseVisualStyleBackColor = true;
            // 
            // gbxCompilacao
            // 
            this.gbxCompilacao.Controls.Add(this.rdgVB6Release);
            this.gbxCompilacao.Controls.Add(this.rdgVB6Debug);
            this.gbxCompilacao.Location = new System.Drawing.Point(273, 4);
            this.gbxCompilacao.Name = "gbxCompilacao";
            this.gbxCompilacao.Size = new System.Drawing.Size(151, 55);
            this.gbxCompilacao.TabIndex = 10;
            this.gbxCompilacao.TabStop = false;
            this.gbxCompilacao.Text = "Compilação";
            // 
            // rdgVB6Release
            // 
            this.rdgVB6Release.AutoSize = true;
            this.rdgVB6Release.Location = new System.Drawing.Point(77, 22);
            this.rdgVB6Release.Name = "rdgVB6Release";
            this.rdgVB6Release.Size = new System.Drawing.Size(64, 17);
            this.rdgVB6Release.TabIndex = 3;
            this.rdgVB6Release.Text = "Release";
            this.rdgVB6Release.UseVisualStyleBackColor = true;
            // 
            // rdgVB6Debug
            // 
            this.rdgVB6Debug.AutoSize = true;
            this.rdgVB6Debug.Checked = true;
            this.rdgVB6Debug.Location = new System.Drawing.Point(14, 22);
            this.rdgVB6Debug.Name = "rdgVB6Debug";
            this.rdgVB6Debug.Size = new System.Drawing.Size(57, 17);
            this.rdgVB6Debug.TabIndex = 2;
            this.rdgVB6Debug.TabStop = true;
            this.rdgVB6Debug.Text = "Debug";
            this.rdgVB6Debug.UseVisualStyleBackColor = true;
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.txtVersao);
            this.groupBox2.Controls.Add(this.btnVersaoComponentesAplicar);
            this.groupBox2.Location = new System.Drawing.Point(4, 4);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(242, 55);
            this.groupBox2.TabIndex = 9;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Versão";
            // 
            // btnVersaoComponentesAplicar
            // 
            this.btnVersaoComponentesAplicar.Location = new System.Drawing.Point(106, 18);
            this.btnVersaoComponentesAplicar.Name = "btnVersaoComponentesAplicar";
            this.btnVersaoComponentesAplicar.Size = new System.Drawing.Size(127, 24);
            this.btnVersaoComponentesAplicar.TabIndex = 8;
            this.btnVersaoComponentesAplicar.Text = "Aplicar Selecionados";
            this.btnVersaoComponentesAplicar.UseVisualStyleBackColor = true;
            // 
            // gbxProjetos
            // 
            this.gbxProjetos.Controls.Add(this.rdgVB6Modulo);
            this.gbxProjetos.Controls.Add(this.rdgVB6Grupo);
            this.gbxProjetos.Location = new System.Drawing.Point(452, 4);
            this.gbxProjetos.Name = "gbxProjetos";
            this.gbxProjetos.Size = new System.Drawing.Size(137, 55);
            this.gbxProjetos.TabIndex = 7;
            this.gbxProjetos.TabStop = false;
            this.gbxProjetos.Text = "Abrir projetos VB6 por";
            // 
            // rdgVB6Modulo
            // 
            this.rdgVB6Modulo.AutoSize = true;
            this.rdgVB6Modulo.Location = new System.Drawing.Point(66, 22);
            this.rdgVB6Modulo.Name = "rdgVB6Modulo";
            this.rdgVB6Modulo.Size = new System.Drawing.Size(60, 17);
            this.rdgVB6Modulo.TabIndex = 1;
            this.rdgVB6Modulo.Text = "Modulo";
            this.rdgVB6Modulo.UseVisualStyleBackColor = true;
            // 
            // rdgVB6Grupo
            // 
            this.rdgVB6Grupo.AutoSize = true;
            this.rdgVB6Grupo.Checked = true;
            this.rdgVB6Grupo.Location = new System.Drawing.Point(6, 22);
            this.rdgVB6Grupo.Name = "rdgVB6Grupo";
            this.rdgVB6Grupo.Size = new System.Drawing.Size(54, 17);
            this.rdgVB6Grupo.TabIndex = 0;
            this.rdgVB6Grupo.TabStop = true;
            this.rdgVB6Grupo.Text = "Grupo";
            this.rdgVB6Grupo.UseVisualStyleBackColor = true;
            // 
            // splitContainer2
            // 
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer2.Panel1
            // 
            this.splitContainer2.Panel1.Controls.Add(this.panel6);
            // 
            // splitContainer2.Panel2
            // 
            this.splitContainer2.Panel2.Controls.Add(this.panel2);
            this.splitContainer2.Size = new System.Drawing.Size(1176, 485);
            this.splitContainer2.SplitterDistance = 300;
            this.splitContainer2.TabIndex = 0;
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.dgvComponentes);
            this.panel6.Controls.Add(this.label5);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(1176, 300);
            this.panel6.TabIndex = 10;
            // 
            // label5
            // 
            this.label5.BackColor = System.Drawing.Color.Gainsboro;
            this.label5.Dock = System.Windows.Forms.DockStyle.Top;
            this.label5.ForeColor = System.Drawing.Color.Black;
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(1176, 18);
            this.label5.TabIndex = 10;
            this.label5.Text = "Componentes compilação do DRADEVIO";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.dgvComponentesFixo);
            this.panel2.Controls.Add(this.panel10);
            this.panel2.Controls.Add(this.label1);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1176, 181);
            this.panel2.TabIndex = 0;
            // 
            // dgvComponentesFixo
            // 
            this.dgvComponentesFixo.AllowUserToAddRows = false;
            this.dgvComponentesFixo.AllowUserToDeleteRows = false;
            this.dgvComponentesFixo.BackgroundColor = System.Drawing.Color.White;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvComponentesFixo.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle3;
            this.dgvComponentesFixo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvComponentesFixo.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.comfSelecionado,
            this.dataGridViewTextBoxColumn3,
            this.dataGridViewTextBoxColumn2,
            this.dataGridViewTextBoxColumn5,
            this.comfVersaoAGerar,
            this.dataGridViewTextBoxColumn7,
            this.dataGridViewTextBoxColumn8,
            this.dataGridViewTextBoxColumn9,
            this.Tempo1,
            this.TempoInicio1});
            this.dgvComponentesFixo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvComponentesFixo.Location = new System.Drawing.Point(0, 43);
            this.dgvComponentesFixo.Name = "dgvComponentesFixo";
            this.dgvComponentesFixo.RowHeadersVisible = false;
            this.dgvComponentesFixo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgvComponentesFixo.Size = new System.Drawing.Size(1176, 138);
            this.dgvComponentesFixo.TabIndex = 10;
            // 
            // comfSelecionado
            // 
            this.comfSelecionado.DataPropertyName = "Selecionado";
            this.comfSelecionado.HeaderText = "?";
            this.comfSelecionado.Name = "comfSelecionado";
            this.comfSelecionado.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.comfSelecionado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.comfSelecionado.Width = 30;
            // 
            // dataGridViewTextBoxColumn3
            // 
            this.dataGridViewTextBoxColumn3.DataPropertyName = "Ordem";
            this.dataGridViewTextBoxColumn3.HeaderText = "Ordem";
            this.dataGridViewTextBoxColumn3.Name = "dataGridViewTextBoxColumn3";
            this.dataGridViewTextBoxColumn3.ReadOnly = true;
            this.dataGridViewTextBoxColumn3.Width = 50;
            // 
            // dataGridViewTextBoxColumn2
            // 
            this.dataGridViewTextBoxColumn2.DataPropertyName = "Componente";
            this.dataGridViewTextBoxColumn2.HeaderText = "Componente";
            this.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
            this.dataGridViewTextBoxColumn2.ReadOnly = true;
            this.dataGridViewTextBoxColumn2.Width = 250;
            // 
            // dataGridViewTextBoxColumn5
            // 
            this.dataGridViewTextBoxColumn5.DataPropertyName = "VersaoAtual";
            this.dataGridViewTextBoxColumn5.HeaderText = "Versão Assembly";
            this.dataGridViewTextBoxColumn5.Name = "dataGridViewTextBoxColumn5";
            this.dataGridViewTextBoxColumn5.ReadOnly = true;
            this.dataGridViewTextBoxColumn5.Width = 80;
            // 
            // comfVersaoAGerar
            // 
            this.comfVersaoAGerar.DataPropertyName = "VersaoAGerar";
            this.comfVersaoAGerar.HeaderText = "Versão Compilar";
            this.comfVersaoAGerar.Name = "comfVersaoAGerar";
            this.comfVersaoAGerar.Width = 80;
            // 
            // dataGridViewTextBoxColumn7
            // 
            this.dataGridViewTextBoxColumn7.DataPropertyName = "VersaoGerada";
            this.dataGridViewTextBoxColumn7.HeaderText = "Versão Disco";
            this.dataGridViewTextBoxColumn7.Name = "dataGridViewTextBoxColumn7";
            this.dataGridViewTextBoxColumn7.ReadOnly = true;
            this.dataGridViewTextBoxColumn7.Width = 80;
            // 
            // dataGridViewTextBoxColumn8
            // 
            this.dataGridViewTextBoxColumn8.DataPropertyName = "TipoComponente";
            this.dataGridViewTextBoxColumn8.HeaderText = "Tipo";
            this.dataGridViewTextBoxColumn8.Name = "dataGridViewTextBoxColumn8";
            this.dataGridViewTextBoxColumn8.ReadOnly = true;
            this.dataGridViewTextBoxColumn8.Width = 150;
            // 
            // dataGridViewTextBoxColumn9
            // 
            this.dataGridViewTextBoxColumn9.DataPropertyName = "Status";
            this.dataGridViewTextBoxColumn9.HeaderText = "Status";
            this.dataGridViewTextBoxColumn9.Name = "dataGridViewTextBoxColumn9";
            this.dataGridViewTextBoxColumn9.ReadOnly = true;
            this.dataGridViewTextBoxColumn9.Width = 120;
            // 
            // Tempo1
            // 
            this.Tempo1.DataPropertyName = "Tempo";
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.Tempo1.DefaultCellStyle = dataGridViewCellStyle4;
            this.Tempo1.HeaderText = "Tempo Gasto";
            this.Tempo1.Name = "Tempo1";
            this.Tempo1.ReadOnly = true;
            this.Tempo1.Width = 80;
            // 
            // TempoInicio1
            // 
            this.TempoInicio1.DataPropertyName = "TempoInicio";
            this.TempoInicio1.HeaderText = "Tempo";
            this.TempoInicio1.Name = "TempoInicio1";
            this.TempoInicio1.ReadOnly = true;
            this.TempoInicio1.Visible = false;
            // 
            // panel10
            // 
            this.panel10.Controls.Add(this.cbxMarcarComponentesFixo);
            this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel10.Location = new System.Drawing.Point(0, 18);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(1176, 25);
            this.panel10.TabIndex = 11;
            // 
            // cbxMarcarComponentesFixo
            // 
            this.cbxMarcarComponentesFixo.AutoSize = true;
            this.cbxMarcarComponentesFixo.Location = new System.Drawing.Point(5, 4);
            this.cbxMarcarComponentesFixo.Name = "cbxMarcarComponentesFixo";
            this.cbxMarcarComponentesFixo.Size = new System.Drawing.Size(92, 17);
            this.cbxMarcarComponentesFixo.TabIndex = 9;
            this.cbxMarcarComponentesFixo.Text = "Marcar Todos";
            this.cbxMarcarComponentesFixo.UseVisualStyleBackColor = true;
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.Gainsboro;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.ForeColor = System.Drawing.Color.Black;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(1176, 18);
            this.label1.TabIndex = 0;
            this.label1.Text = "Componentes fixos do DRADEVIO";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // tbpModulos
            // 
            this.tbpModulos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tbpModulos.Controls.Add(this.splitContainer3);
            this.tbpModulos.Location = new System.Drawing.Point(4, 22);
            this.tbpModulos.Name = "tbpModulos";
            this.tbpModulos.Padding = new System.Windows.Forms.Padding(3);
            this.tbpModulos.Size = new System.Drawing.Size(1184, 620);
            this.tbpModulos.TabIndex = 1;
            this.tbpModulos.Text = "Modulos DRADEVIO";
            this.tbpModulos.UseVisualStyleBackColor = true;
            // 
            // splitContainer3
            // 
            this.splitContainer3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer3.Location = new System.Drawing.Point(3, 3);
            this.splitContainer3.Name = "splitContainer3";
            this.splitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer3.Panel1
            // 
            this.splitContainer3.Panel1.Controls.Add(this.panel3);
            // 
            // splitContainer3.Panel2
            // 
            this.splitContainer3.Panel2.Controls.Add(this.splitContainer4);
            this.splitContainer3.Size = new System.Drawing.Size(1176, 612);
            this.splitContainer3.SplitterDistance = 92;
            this.splitContainer3.TabIndex = 15;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.cbxContinuarCompilacaoModulos);
            this.panel3.Controls.Add(this.cbxMarcarModulos);
            this.panel3.Controls.Add(this.cbxCheckOutModulos);
            this.panel3.Controls.Add(this.gbxSaidaArquivos);
            this.panel3.Controls.Add(this.gbxBeta);
            this.panel3.Controls.Add(this.btnCompilarModulos);
            this.panel3.Controls.Add(this.btnCancelarModulos);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1176, 92);
            this.panel3.TabIndex = 0;
            // 
            // cbxContinuarCompilacaoModulos
            // 
            this.cbxContinuarCompilacaoModulos.AutoSize = true;
            this.cbxContinuarCompilacaoModulos.Location = new System.Drawing.Point(329, 63);
            this.cbxContinuarCompilacaoModulos.Name = "cbxContinuarCompilacaoModulos";
            this.cbxContinuarCompilacaoModulos.Size = new System.Drawing.Size(277, 17);
            this.cbxContinuarCompilacaoModulos.TabIndex = 19;
            this.cbxContinuarCompilacaoModulos.Text = "Continuar outras compilações mesmo se ocorrer erros";
            this.cbxContinuarCompilacaoModulos.UseVisualStyleBackColor = true;
            // 
            // cbxMarcarModulos
            // 
            this.cbxMarcarModulos.AutoSize = true;
            this.cbxMarcarModulos.Location = new System.Drawing.Point(7, 63);
            this.cbxMarcarModulos.Name = "cbxMarcarModulos";
            this.cbxMarcarModulos.Size = new System.Drawing.Size(92, 17);
            this.cbxMarcarModulos.TabIndex = 8;
            this.cbxMarcarModulos.Text = "Marcar Todos";
            this.cbxMarcarModulos.UseVisualStyleBackColor = true;
            // 
            // cbxCheckOutModulos
            // 
            this.cbxCheckOutModulos.AutoSize = true;
            this.cbxCheckOutModulos.Location = new System.Drawing.Point(127, 63);
            this.cbxCheckOutModulos.Name = "cbxCheckOutModulos";
            this.cbxCheckOutModulos.Size = new System.Drawing.Size(174, 17);
            this.cbxCheckOutModulos.TabIndex = 18;
            this.cbxCheckOutModulos.Text = "Executar Check Out nos VBP´s";
            this.cbxCheckOutModulos.UseVisualStyleBackColor = true;
            // 
            // gbxSaidaArquivos
            // 
            this.gbxSaidaArquivos.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gbxSaidaArquivos.Controls.Add(this.btnCopiarComponentesExternos);
            this.gbxSaidaArquivos.Controls.Add(this.btnCopiarProjetos);
            this.gbxSaidaArquivos.Controls.Add(this.cbxCopiarModulos);
            this.gbxSaidaArquivos.Controls.Add(this.btnBuscarLocalSaida);
            this.gbxSaidaArquivos.Controls.Add(this.txtLocalSaida);
            this.gbxSaidaArquivos.Controls.Add(this.label3);
            this.gbxSaidaArquivos.Location = new System.Drawing.Point(617, 4);
            this.gbxSaidaArquivos.Name = "gbxSaidaArquivos";
            this.gbxSaidaArquivos.Size = new System.Drawing.Size(547, 80);
            this.gbxSaidaArquivos.TabIndex = 16;
            this.gbxSaidaArquivos.TabStop = false;
            this.gbxSaidaArquivos.Text = "Saída do processo após a compilação";
            // 
            // btnCopiarComponentesExternos
            // 
            this.btnCopiarComponentesExternos.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCopiarComponentesExternos.Image = global::VelraVio.Properties.Resources.PackageProduct_16x16;
            this.btnCopiarComponentesExternos.Location = new System.Drawing.Point(297, 14);
            this.btnCopiarComponentesExternos.Name = "btnCopiarComponentesExternos";
            this.btnCopiarComponentesExternos.Size = new System.Drawing.Size(30, 29);
            this.btnCopiarComponentesExternos.TabIndex = 16;
            this.btnCopiarComponentesExternos.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnCopiarComponentesExternos.UseVisualStyleBackColor = true;
            // 
            // btnCopiarProjetos
            // 
            this.btnCopiarProjetos.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCopiarProjetos.Image = global::VelraVio.Properties.Resources.CopyModelDifferences_16x16;
            this.btnCopiarProjetos.Location = new System.Drawing.Point(344, 14);
            this.btnCopiarProjetos.Name = "btnCopiarProjetos";
            this.btnCopiarProjetos.Size = new System.Drawing.Size(30, 29);
            this.btnCopiarProjetos.TabIndex = 15;
            this.btnCopiarProjetos.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnCopiarProjetos.UseVisualStyleBackColor = true;
            // 
            // cbxCopiarModulos
            // 
            this.cbxCopiarModulos.AutoSize = true;
            this.cbxCopiarModulos.Location = new System.Drawing.Point(16, 19);
            this.cbxCopiarModulos.Name = "cbxCopiarModulos";
            this.cbxCopiarModulos.Size = new System.Drawing.Size(259, 17);
            this.cbxCopiarModulos.TabIndex = 7;
            this.cbxCopiarModulos.Text = "Copiar projetos compilados para a pasta de saída";
            this.cbxCopiarModulos.UseVisualStyleBackColor = true;
            // 
            // btnBuscarLocalSaida
            // 
            this.btnBuscarLocalSaida.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnBuscarLocalSaida.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnBuscarLocalSaida.Image = global::VelraVio.Properties.Resources.LoadMap_16x16;
            this.btnBuscarLocalSaida.Location = new System.Drawing.Point(518, 51);
            this.btnBuscarLocalSaida.Name = "btnBuscarLocalSaida";
            this.btnBuscarLocalSaida.Size = new System.Drawing.Size(23, 20);
            this.btnBuscarLocalSaida.TabIndex = 5;
            this.btnBuscarLocalSaida.UseVisualStyleBackColor = true;
            // 
            // txtLocalSaida
            // 
            this.txtLocalSaida.Location = new System.Drawing.Point(97, 51);
            this.txtLocalSaida.Name = "txtLocalSaida";
            this.txtLocalSaida.Size = new System.Drawing.Size(415, 20);
            this.txtLocalSaida.TabIndex = 2;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(13, 55);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(78, 13);
            this.label3.TabIndex = 1;
            this.label3.Text = "Local da saída";
            // 
            // gbxBeta
            // 
            this.gbxBeta.Controls.Add(this.rdgVB6DRADEVIOBeta);
            this.gbxBeta.Controls.Add(this.rdgVB6DRADEVIONormal);
            this.gbxBeta.Location = new System.Drawing.Point(7, 4);
            this.gbxBeta.Name = "gbxBeta";
            this.gbxBeta.Size = new System.Drawing.Size(161, 51);
            this.gbxBeta.TabIndex = 15;
            this.gbxBeta.TabStop = false;
            this.gbxBeta.Text = "Tipo de compilação";
            // 
            // rdgVB6DRADEVIOBeta
            // 
            this.rdgVB6DRADEVIOBeta.AutoSize = true;
            this.rdgVB6DRADEVIOBeta.Location = new System.Drawing.Point(93, 22);
            this.rdgVB6DRADEVIOBeta.Name = "rdgVB6DRADEVIOBeta";
            this.rdgVB6DRADEVIOBeta.Size = new System.Drawing.Size(47, 17);
            this.rdgVB6DRADEVIOBeta.TabIndex = 1;
            this.rdgVB6DRADEVIOBeta.Text = "Beta";
            this.rdgVB6DRADEVIOBeta.UseVisualStyleBackColor = true;
            // 
            // rdgVB6DRADEVIONormal
            // 
            this.rdgVB6DRADEVIONormal.AutoSize = true;
            this.rdgVB6DRADEVIONormal.Checked = true;
            this.rdgVB6DRADEVIONormal.Location = new System.Drawing.Point(17, 22);
            this.rdgVB6DRADEVIONormal.Name = "rdgVB6DRADEVIONormal";
            this.rdgVB6DRADEVIONormal.Size = new System.Drawing.Size(58, 17);
            this.rdgVB6DRADEVIONormal.TabIndex = 0;
            this.rdgVB6DRADEVIONormal.TabStop = true;
            this.rdgVB6DRADEVIONormal.Text = "Normal";
            this.rdgVB6DRADEVIONormal.UseVisualStyleBackColor = true;
            // 
            // btnCompilarModulos
            // 
            this.btnCompilarModulos.Location = new System.Drawing.Point(197, 15);
            this.btnCompilarModulos.Name = "btnCompilarModulos";
            this.btnCompilarModulos.Size = new System.Drawing.Size(100, 29);
            this.btnCompilarModulos.TabIndex = 7;
            this.btnCompilarModulos.Text = "Compilar";
            this.btnCompilarModulos.UseVisualStyleBackColor = true;
            // 
            // btnCancelarModulos
            // 
            this.btnCancelarModulos.Enabled = false;
            this.btnCancelarModulos.Location = new System.Drawing.Point(314, 15);
            this.btnCancelarModulos.Name = "btnCancelarModulos";
            this.btnCancelarModulos.Size = new System.Drawing.Size(100, 29);
            this.btnCancelarModulos.TabIndex = 14;
            this.btnCancelarModulos.Text = "Cancelar";
            this.btnCancelarModulos.UseVisualStyleBackColor = true;
            // 
            // splitContainer4
            // 
            this.splitContainer4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer4.Location = new System.Drawing.Point(0, 0);
            this.splitContainer4.Name = "splitContainer4";
            // 
            // splitContainer4.Panel1
            // 
            this.splitContainer4.Panel1.Controls.Add(this.splitContainer6);
            // 
            // splitContainer4.Panel2
            // 
            this.splitContainer4.Panel2.Controls.Add(this.splitContainer5);
            this.splitContainer4.Size = new System.Drawing.Size(1176, 516);
            this.splitContainer4.SplitterDistance = 683;
            this.splitContainer4.TabIndex = 0;
            // 
            // splitContainer6
            // 
            this.splitContainer6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer6.Location = new System.Drawing.Point(0, 0);
            this.splitContainer6.Name = "splitContainer6";
            this.splitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer6.Panel1
            // 
            this.splitContainer6.Panel1.Controls.Add(this.panel8);
            // 
            // splitContainer6.Panel2
            // 
            this.splitContainer6.Panel2.Controls.Add(this.dgvModulos);
            this.splitContainer6.Panel2.Controls.Add(this.label8);
            this.splitContainer6.Size = new System.Drawing.Size(683, 516);
            this.splitContainer6.SplitterDistance = 65;
            this.splitContainer6.TabIndex = 11;
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.btnGravarConfig);
            this.panel8.Controls.Add(this.label7);
            this.panel8.Controls.Add(this.cbxCheckOutConfigJson);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel8.Location = new System.Drawing.Point(0, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(683, 65);
            this.panel8.TabIndex = 0;
            // 
            // btnGravarConfig
            // 
            this.btnGravarConfig.Location = new System.Drawing.Point(259, 5);
            this.btnGravarConfig.Name = "btnGravarConfig";
            this.btnGravarConfig.Size = new System.Drawing.Size(155, 29);
            this.btnGravarConfig.TabIndex = 17;
            this.btnGravarConfig.Text = "Gravar    [ Config.json ]";
            this.btnGravarConfig.UseVisualStyleBackColor = true;
            // 
            // label7
            // 
            this.label7.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label7.ForeColor = System.Drawing.Color.Red;
            this.label7.Location = new System.Drawing.Point(0, 44);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(683, 21);
            this.label7.TabIndex = 20;
            this.label7.Text = "LEGENDA:      G - Grupo - Informa quais módulos serão compilados em paralelo";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cbxCheckOutConfigJson
            // 
            this.cbxCheckOutConfigJson.AutoSize = true;
            this.cbxCheckOutConfigJson.Location = new System.Drawing.Point(7, 11);
            this.cbxCheckOutConfigJson.Name = "cbxCheckOutConfigJson";
            this.cbxCheckOutConfigJson.Size = new System.Drawing.Size(242, 17);
            this.cbxCheckOutConfigJson.TabIndex = 19;
            this.cbxCheckOutConfigJson.Text = "Executar Check Out no arquivo [ Config.json ]";
            this.cbxCheckOutConfigJson.UseVisualStyleBackColor = true;
            // 
            // dgvModulos
            // 
            this.dgvModulos.AllowUserToAddRows = false;
            this.dgvModulos.AllowUserToDeleteRows = false;
            this.dgvModulos.BackgroundColor = System.Drawing.Color.White;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvModulos.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle5;
            this.dgvModulos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvModulos.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.modSelecionado,
            this.modID,
            this.modGrupo,
            this.colModulo,
            this.colVersaoModuloAtual,
            this.modVersaoAGerar,
            this.VersaoCompilada,
            this.conStatusModulo,
            this.Tempo2,
            this.TempoInicio2});
            this.dgvModulos.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvModulos.Location = new System.Drawing.Point(0, 18);
            this.dgvModulos.Name = "dgvModulos";
            this.dgvModulos.RowHeadersVisible = false;
            this.dgvModulos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgvModulos.Size = new System.Drawing.Size(683, 429);
            this.dgvModulos.TabIndex = 10;
            // 
            // modSelecionado
            // 
            this.modSelecionado.DataPropertyName = "Selecionado";
            this.modSelecionado.HeaderText = "?";
            this.modSelecionado.Name = "modSelecionado";
            this.modSelecionado.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.modSelecionado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.modSelecionado.Width = 25;
            // 
            // modID
            // 
            this.modID.DataPropertyName = "Ordem";
            this.modID.HeaderText = "Ordem";
            this.modID.Name = "modID";
            this.modID.ReadOnly = true;
            this.modID.Visible = false;
            this.modID.Width = 10;
            // 
            // modGrupo
            // 
            this.modGrupo.DataPropertyName = "Grupo";
            this.modGrupo.HeaderText = "G";
            this.modGrupo.Name = "modGrupo";
            this.modGrupo.Width = 30;
            // 
            // colModulo
            // 
            this.colModulo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colModulo.DataPropertyName = "Componente";
            this.colModulo.HeaderText = "Modulo";
            this.colModulo.Name = "colModulo";
            this.colModulo.ReadOnly = true;
            // 
            // colVersaoModuloAtual
            // 
            this.colVersaoModuloAtual.DataPropertyName = "VersaoAtual";
            this.colVersaoModuloAtual.HeaderText = "Versão Assembly";
            this.colVersaoModuloAtual.Name = "colVersaoModuloAtual";
            this.colVersaoModuloAtual.ReadOnly = true;
            this.colVersaoModuloAtual.Width = 80;
            // 
            // modVersaoAGerar
            // 
            this.modVersaoAGerar.DataPropertyName = "VersaoAGerar";
            this.modVersaoAGerar.HeaderText = "Versão Compilar";
            this.modVersaoAGerar.Name = "modVersaoAGerar";
            this.modVersaoAGerar.Width = 80;
            // 
            // VersaoCompilada
            // 
            this.VersaoCompilada.DataPropertyName = "VersaoGerada";
            this.VersaoCompilada.HeaderText = "Versão Disco";
            this.VersaoCompilada.Name = "VersaoCompilada";
            this.VersaoCompilada.Width = 80;
            // 
            // conStatusModulo
            // 
            this.conStatusModulo.DataPropertyName = "Status";
            this.conStatusModulo.HeaderText = "Status";
            this.conStatusModulo.Name = "conStatusModulo";
            this.conStatusModulo.ReadOnly = true;
            this.conStatusModulo.Width = 105;
            // 
            // Tempo2
            // 
            this.Tempo2.DataPropertyName = "Tempo";
            dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.Tempo2.DefaultCellStyle = dataGridViewCellStyle6;
            this.Tempo2.HeaderText = "Tempo Gasto";
            this.Tempo2.Name = "Tempo2";
            this.Tempo2.ReadOnly = true;
            this.Tempo2.Width = 80;
            // 
            // TempoInicio2
            // 
            this.TempoInicio2.DataPropertyName = "TempoInicio";
            this.TempoInicio2.HeaderText = "TempoInicio";
            this.TempoInicio2.Name = "TempoInicio2";
            this.TempoInicio2.ReadOnly = true;
            this.TempoInicio2.Visible = false;
            // 
            // label8
            // 
            this.label8.BackColor = System.Drawing.Color.Gainsboro;
            this.label8.Dock = System.Windows.Forms.DockStyle.Top;
            this.label8.ForeColor = System.Drawing.Color.Black;
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(683, 18);
            this.label8.TabIndex = 13;
            this.label8.Text = "Módulos do sistema prontos para compilação";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // splitContainer5
            // 
            this.splitContainer5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer5.Location = new System.Drawing.Point(0, 0);
            this.splitContainer5.Name = "splitContainer5";
            this.splitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer5.Panel1
            // 
            this.splitContainer5.Panel1.Controls.Add(this.panel5);
            // 
            // splitContainer5.Panel2
            // 
            this.splitContainer5.Panel2.Controls.Add(this.panel4);
            this.splitContainer5.Size = new System.Drawing.Size(489, 516);
            this.splitContainer5.SplitterDistance = 35;
            this.splitContainer5.TabIndex = 0;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.btnRecarregarVBP);
            this.panel5.Controls.Add(this.btnGravarVBP);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(489, 35);
            this.panel5.TabIndex = 0;
            // 
            // btnRecarregarVBP
            // 
            this.btnRecarregarVBP.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnRecarregarVBP.Location = new System.Drawing.Point(254, 0);
            this.btnRecarregarVBP.Name = "btnRecarregarVBP";
            this.btnRecarregarVBP.Size = new System.Drawing.Size(235, 35);
            this.btnRecarregarVBP.TabIndex = 16;
            this.btnRecarregarVBP.Text = "Carregar arquivo original sem gravar em disco";
            this.btnRecarregarVBP.UseVisualStyleBackColor = true;
            // 
            // btnGravarVBP
            // 
            this.btnGravarVBP.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnGravarVBP.Location = new System.Drawing.Point(0, 0);
            this.btnGravarVBP.Name = "btnGravarVBP";
            this.btnGravarVBP.Size = new System.Drawing.Size(235, 35);
            this.btnGravarVBP.TabIndex = 15;
            this.btnGravarVBP.Text = "Gravar alterações do arquivo em disco";
            this.btnGravarVBP.UseVisualStyleBackColor = true;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.dgvModulosLinhas);
            this.panel4.Controls.Add(this.panel9);
            this.panel4.Controls.Add(this.label6);
            this.panel4.Controls.Add(this.label2);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(489, 477);
            this.panel4.TabIndex = 0;
            // 
            // dgvModulosLinhas
            // 
            this.dgvModulosLinhas.AllowUserToAddRows = false;
            this.dgvModulosLinhas.AllowUserToDeleteRows = false;
            this.dgvModulosLinhas.BackgroundColor = System.Drawing.Color.White;
            dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle7.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvModulosLinhas.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle7;
            this.dgvModulosLinhas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvModulosLinhas.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Numero,
            this.Removido,
            this.Linha});
            this.dgvModulosLinhas.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvModulosLinhas.Location = new System.Drawing.Point(0, 68);
            this.dgvModulosLinhas.Name = "dgvModulosLinhas";
            this.dgvModulosLinhas.RowHeadersVisible = false;
            this.dgvModulosLinhas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgvModulosLinhas.Size = new System.Drawing.Size(489, 409);
            this.dgvModulosLinhas.TabIndex = 11;
            // 
            // Numero
            // 
            this.Numero.DataPropertyName = "Numero";
            dataGridViewCellStyle8.Format = "000";
            dataGridViewCellStyle8.NullValue = null;
            this.Numero.DefaultCellStyle = dataGridViewCellStyle8;
            this.Numero.HeaderText = "N";
            this.Numero.Name = "Numero";
            this.Numero.ReadOnly = true;
            this.Numero.Width = 30;
            // 
            // Removido
            // 
            this.Removido.DataPropertyName = "Removido";
            this.Removido.HeaderText = "R";
            this.Removido.Name = "Removido";
            this.Removido.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.Removido.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.Removido.Width = 25;
            // 
            // Linha
            // 
            this.Linha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.Linha.DataPropertyName = "Linha";
            this.Linha.HeaderText = "Linha do arquivo do modulo";
            this.Linha.Name = "Linha";
            this.Linha.ReadOnly = true;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.txtFiltro);
            this.panel9.Controls.Add(this.label4);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel9.Location = new System.Drawing.Point(0, 48);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(489, 20);
            this.panel9.TabIndex = 14;
            // 
            // txtFiltro
            // 
            this.txtFiltro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtFiltro.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtFiltro.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtFiltro.Location = new System.Drawing.Point(56, 0);
            this.txtFiltro.Name = "txtFiltro";
            this.txtFiltro.Size = new System.Drawing.Size(433, 21);
            this.txtFiltro.TabIndex = 13;
            // 
            // label4
            // 
            this.label4.Dock = System.Windows.Forms.DockStyle.Left;
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(56, 20);
            this.label4.TabIndex = 14;
            this.label4.Text = "Filtrar :";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label6
            // 
            this.label6.BackColor = System.Drawing.Color.Gainsboro;
            this.label6.Dock = System.Windows.Forms.DockStyle.Top;
            this.label6.ForeColor = System.Drawing.Color.Black;
            this.label6.Location = new System.Drawing.Point(0, 30);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(489, 18);
            this.label6.TabIndex = 12;
            this.label6.Text = "Visualização do arquivo do projeto";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label2
            // 
            this.label2.BackColor = System.Drawing.Color.White;
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.ForeColor = System.Drawing.Color.Red;
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(489, 30);
            this.label2.TabIndex = 1;
            this.label2.Text = "LEGENDA:     N - Número da linha         R - Linhas removidas";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel7
            // 
            this.panel7.BackColor = System.Drawing.SystemColors.Control;
            this.panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel7.Controls.Add(this.tbcGeral);
            this.panel7.Controls.Add(this.lblStatusMensagens);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Margin = new System.Windows.Forms.Padding(5);
            this.panel7.Name = "panel7";
            this.panel7.Padding = new System.Windows.Forms.Padding(5);
            this.panel7.Size = new System.Drawing.Size(1204, 681);
            this.panel7.TabIndex = 12;
            // 
            // lblStatusMensagens
            // 
            this.lblStatusMensagens.CustomText = "";
            this.lblStatusMensagens.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lblStatusMensagens.Location = new System.Drawing.Point(5, 651);
            this.lblStatusMensagens.Name = "lblStatusMensagens";
            this.lblStatusMensagens.ProgressColor = System.Drawing.Color.LightGreen;
            this.lblStatusMensagens.Size = new System.Drawing.Size(1192, 23);
            this.lblStatusMensagens.Style = System.Windows.Forms.ProgressBarStyle.Continuous;
            this.lblStatusMensagens.TabIndex = 20;
            this.lblStatusMensagens.TextColor = System.Drawing.Color.Black;
            this.lblStatusMensagens.TextFont = new System.Drawing.Font("Times New Roman", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblStatusMensagens.VisualMode = ProgressBarDisplayMode.TextAndPercentage;
            // 
            // TelaInicial
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(1204, 681);
            this.Controls.Add(this.panel7);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(1000, 600);
            this.Name = "TelaInicial";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Compilador de componentes DRADEVIO";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.Load += new System.EventHandler(this.TelaInicial_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dgvComponentes)).EndInit();
            this.tbcGeral.ResumeLayout(false);
            this.tbpComponentes.ResumeLayout(false);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.gbxOutOfMemory.ResumeLayout(false);
            this.gbxOutOfMemory.PerformLayout();
            this.gbxCompilacao.ResumeLayout(false);
            this.gbxCompilacao.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.gbxProjetos.ResumeLayout(false);
            this.gbxProjetos.PerformLayout();
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).EndInit();
            this.splitContainer2.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvComponentesFixo)).EndInit();
            this.panel10.ResumeLayout(false);
            this.panel10.PerformLayout();
            this.tbpModulos.ResumeLayout(false);
            this.splitContainer3.Panel1.ResumeLayout(false);
            this.splitContainer3.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer3)).EndInit();
            this.splitContainer3.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.gbxSaidaArquivos.ResumeLayout(false);
            this.gbxSaidaArquivos.PerformLayout();
            this.gbxBeta.ResumeLayout(false);
            this.gbxBeta.PerformLayout();
            this.splitContainer4.Panel1.ResumeLayout(false);
            this.splitContainer4.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer4)).EndInit();
            this.splitContainer4.ResumeLayout(false);
            this.splitContainer6.Panel1.ResumeLayout(false);
            this.splitContainer6.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer6)).EndInit();
            this.splitContainer6.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            this.panel8.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvModulos)).EndInit();
            this.splitContainer5.Panel1.ResumeLayout(false);
            this.splitContainer5.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer5)).EndInit();
            this.splitContainer5.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvModulosLinhas)).EndInit();
            this.panel9.ResumeLayout(false);
            this.panel9.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Button btnCompilarComponentes;
        private System.Windows.Forms.TextBox txtVersao;
        private System.Windows.Forms.DataGridView dgvComponentes;
        private System.Windows.Forms.CheckBox cbxMarcarComponentes;
        private System.Windows.Forms.Button btnCancelarComponentes;
        private System.Windows.Forms.TabControl tbcGeral;
        private System.Windows.Forms.TabPage tbpComponentes;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Button btnVersaoComponentesAplicar;
        private System.Windows.Forms.GroupBox gbxProjetos;
        private System.Windows.Forms.RadioButton rdgVB6Modulo;
        private System.Windows.Forms.RadioButton rdgVB6Grupo;
        private System.Windows.Forms.TabPage tbpModulos;
        private System.Windows.Forms.GroupBox gbxCompilacao;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.SplitContainer splitContainer2;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.DataGridView dgvComponentesFixo;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.SplitContainer splitContainer3;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Button btnCompilarModulos;
        private System.Windows.Forms.Button btnCancelarModulos;
        private System.Windows.Forms.CheckBox cbxMarcarModulos;
        private System.Windows.Forms.GroupBox gbxBeta;
        private System.Windows.Forms.RadioButton rdgVB6DRADEVIOBeta;
        private System.Windows.Forms.RadioButton rdgVB6DRADEVIONormal;
        private System.Windows.Forms.GroupBox gbxSaidaArquivos;
        private System.Windows.Forms.Button btnGravarConfig;
        private System.Windows.Forms.SplitContainer splitContainer4;
        private System.Windows.Forms.DataGridView dgvModulos;
        private System.Windows.Forms.SplitContainer splitContainer5;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Button btnRecarregarVBP;
        private System.Windows.Forms.Button btnGravarVBP;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtLocalSaida;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.RadioButton rdgVB6Release;
        private System.Windows.Forms.RadioButton rdgVB6Debug;
        private System.Windows.Forms.CheckBox cbxCheckOutComponentes;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.DataGridView dgvModulosLinhas;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.DataGridViewTextBoxColumn Numero;
        private System.Windows.Forms.DataGridViewCheckBoxColumn Removido;
        private System.Windows.Forms.DataGridViewTextBoxColumn Linha;
        private System.Windows.Forms.CheckBox cbxCheckOutModulos;
        private System.Windows.Forms.CheckBox cbxCheckOutConfigJson;
        private System.Windows.Forms.SplitContainer splitContainer6;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Button btnBuscarLocalSaida;
        private System.Windows.Forms.CheckBox cbxCopiarModulos;
        private System.Windows.Forms.CheckBox cbxCopiarComponentes;
        private System.Windows.Forms.Button btnAjusteRapido;
        private System.Windows.Forms.TextBox txtNomeBranch;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Button btnCopiarProjetos;
        private System.Windows.Forms.Panel panel9;
        private System.Windows.Forms.TextBox txtFiltro;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.CheckBox cbxContinuarCompilacaoModulos;
        private System.Windows.Forms.Button btnCopiarComponentesExternos;
        private System.Windows.Forms.Button btnRegistros;
        private System.Windows.Forms.Button btnAbrirPastaLocal;
        private System.Windows.Forms.GroupBox gbxOutOfMemory;
        private System.Windows.Forms.RadioButton rdgVB6Reduzido;
        private System.Windows.Forms.RadioButton rdgVB6completo;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.CheckBox cbxMarcarComponentesFixo;
        private TextProgressBar lblStatusMensagens;
        private System.Windows.Forms.DataGridViewCheckBoxColumn comSelecionado;
        private System.Windows.Forms.DataGridViewTextBoxColumn Ordem;
        private System.Windows.Forms.DataGridViewTextBoxColumn Componente;
        private System.Windows.Forms.DataGridViewTextBoxColumn VersaoAtual;
        private System.Windows.Forms.DataGridViewTextBoxColumn comVersaoAGerar;
        private System.Windows.Forms.DataGridViewTextBoxColumn VersaoGerada;
        private System.Windows.Forms.DataGridViewTextBoxColumn TipoComponente;
        private System.Windows.Forms.DataGridViewTextBoxColumn Status;
        private System.Windows.Forms.DataGridViewTextBoxColumn Tempo;
        private System.Windows.Forms.DataGridViewTextBoxColumn TempoInicio;
        private System.Windows.Forms.DataGridViewCheckBoxColumn comfSelecionado;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn3;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn5;
        private System.Windows.Forms.DataGridViewTextBoxColumn comfVersaoAGerar;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn7;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn8;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn9;
        private System.Windows.Forms.DataGridViewTextBoxColumn Tempo1;
        private System.Windows.Forms.DataGridViewTextBoxColumn TempoInicio1;
        private System.Windows.Forms.DataGridViewCheckBoxColumn modSelecionado;
        private System.Windows.Forms.DataGridViewTextBoxColumn modID;
        private System.Windows.Forms.DataGridViewTextBoxColumn modGrupo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colModulo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colVersaoModuloAtual;
        private System.Windows.Forms.DataGridViewTextBoxColumn modVersaoAGerar;
        private System.Windows.Forms.DataGridViewTextBoxColumn VersaoCompilada;
        private System.Windows.Forms.DataGridViewTextBoxColumn conStatusModulo;
        private System.Windows.Forms.DataGridViewTextBoxColumn Tempo2;
        private System.Windows.Forms.DataGridViewTextBoxColumn TempoInicio2;
    }
}
