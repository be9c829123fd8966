/*
 * Main window of the compiler tool. It binds three grids (components, fixed components and
 * modules) to tables owned by a ViewController, copies each option radio button and checkbox into
 * static settings on CompiladorHelpers, and starts compilation, quick-adjust and copy jobs through
 * that controller. Most buttons share Botao_Click, and the option controls plus the filter box
 * share Projeto_CheckedChanged; each handler branches on the sender's Name. While a job runs, the
 * controller calls back through IAtualizarMensagens: AtualizarInformacoes once per finished item,
 * which feeds the elapsed-time bag and the progress bar, and AtualizarControlesEMensagens at the
 * end, which re-enables the controls and prints the totals. The timing state (InicioCompilacao,
 * TodasCompilacoes, TotalSelecionados) carries over between these calls and is cleared only after
 * a successful run.
 */
using System;
using System.Collections.Concurrent;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static VelraVio.Controller.ViewController;

namespace VelraVio.Views
{
    public partial class TelaInicial : Form, Controller.IAtualizarMensagens
    {
        #region Private

        /// <summary>
        /// Re-entry guard for SetarValorControleCheckBox. While it is true, a CheckedChanged raised
        /// by a programmatic Checked assignment cannot start another mirrored assignment, so paired
        /// checkboxes do not bounce between each other.
        /// </summary>
        private bool MarcandoControle = false;

        /// <summary>
        /// Created in the constructor and filled by ConfigurarToolTip during Load. It must exist
        /// before Load runs, or every SetToolTip call fails inside the swallowed catch.
        /// </summary>
        private ToolTip Notificacao { get; set; } = null;

        /// <summary>
        /// DateTime.MinValue means no run is being timed. The compile buttons set it only when it
        /// still holds MinValue, so an unsuccessful run keeps its start time and a retry keeps
        /// counting from the first attempt.
        /// </summary>
        private DateTime InicioCompilacao { get; set; } = DateTime.MinValue;
        /// <summary>
        /// Holds one duration per finished item, added in AtualizarInformacoes. Its Sum is the
        /// compiling time, not wall-clock time. It is null between runs, and an Add or Sum on null
        /// throws into the surrounding empty catch.
        /// </summary>
        private ConcurrentBag<TimeSpan> TodasCompilacoes { get; set; } = null;
        /// <summary>
        /// Denominator of the progress percentage: the number of rows selected when the first run
        /// of a timing session started. It is recomputed only while it is zero.
        /// </summary>
        private int TotalSelecionados { get; set; } = 0;
        /// <summary>
        /// Owns the grid tables and the worker jobs. It receives this form so it can call back
        /// through IAtualizarMensagens.
        /// </summary>
        private Controller.ViewController Tabelas { get; set; }

        /// <summary>
        /// Names of the three editable version columns, one per grid. The validation and begin-edit
        /// handlers use it to recognise a version cell by column Name, whichever grid raised the
        /// event.
        /// </summary>
        private string[] ColunasVersaoACompilar
        {
            get
            {
                // Built lazily on first access. The backing field is static, so every instance of
                // the form shares the array built from the first instance's column names.
                if (colunasVersaoValue == null)
                {
                    colunasVersaoValue = new string[]
                    {
                        comVersaoAGerar.Name,
                        comfVersaoAGerar.Name,
                        modVersaoAGerar.Name
                    };
                }
                return colunasVersaoValue;
            }
        }

        /// <summary>
        /// Names of the three checkbox selection columns, one per grid. The handlers use it to
        /// apply the open-by-group (VBG) selection rule to any grid.
        /// </summary>
        private string[] ColunasSelecao
        {
            get
            {
                if (colunasSelecaoValue == null)
                {
                    colunasSelecaoValue = new string[] 
                    { 
                        comSelecionado.Name, 
                        comfSelecionado.Name, 
                        modSelecionado.Name
                    };
                }
                return colunasSelecaoValue;
            }
        }

        /// <summary>
        /// Static caches behind the two properties above. They stay null until first read and are
        /// never reset.
        /// </summary>
        private static string[] colunasVersaoValue = null;
        private static string[] colunasSelecaoValue = null;

        #endregion

        /// <summary>
        /// Attaches the hover help texts to the buttons and checkboxes. Any failure is swallowed,
        /// so a missing tooltip never stops Load.
        /// </summary>
        private void ConfigurarToolTip()
        {
            try
            {
                Notificacao.SetToolTip(btnRegistros, "Verificar ou fazer a manutenção no registro da máquina local para corrigir possíveis erros no uso.");
                Notificacao.SetToolTip(btnAjusteRapido, "Realiza o ajuste rápido dos modulos e Dlls, sem realizar o registro, usa os componentes atuais já registrados.");
                Notificacao.SetToolTip(btnCopiarProjetos, "Faz a copia dos componentes e modulos do DRADEVIO atuais da pasta de origem para a pasta de saída.");
                Notificacao.SetToolTip(btnCopiarComponentesExternos, "Faz a copia dos componentes externos necessários no DRADEVIO da pasta de origem para a pasta de saída.");
                Notificacao.SetToolTip(cbxCheckOutComponentes, "Faz o check out nos arquivos assembly´s e vbp´s que forem alterados com número de versão.");
                Notificacao.SetToolTip(cbxCheckOutModulos, "Faz o check out nos arquivos vbp´s que forem alterados com número de versão e ajustes.");
                Notificacao.SetToolTip(cbxCopiarComponentes, "Faz a copia dos componentes compilados para a pasta de saída informada na aba modulos.");
                Notificacao.SetToolTip(cbxCopiarModulos, "Faz a copia dos modulos compilados para a pasta de saída informada.");
                Notificacao.SetToolTip(cbxCheckOutConfigJson, "Faz check out no arquivo de configuração do compilador quando clicar no botão gravar.");
                Notificacao.SetToolTip(btnGravarConfig, "Grava as alterações no arquivo Config.json do compilador com as alterações atuais.");
                Notificacao.SetToolTip(btnGravarVBP, "Grava as alterações de remoção de linha do arquivo do projeto VBP selecionado no disco local.");
                Notificacao.SetToolTip(btnBuscarLocalSaida, "Abre a caixa de pesquisa para definir a pasta de saída.");
                Notificacao.SetToolTip(btnRecarregarVBP, "Recarrega em memoria o arquivo original do projeto VBP selecionado no disco local de quando o compilador foi aberto.");
                Notificacao.SetToolTip(btnAbrirPastaLocal, "Abre a pasta local do branch.");
            }
            catch
            {
            }
        }

        #region Construtor e Load do Formulario

        /// <summary>
        /// InitializeComponent runs first so that the control and column fields exist before the
        /// controller and the tooltip are created.
        /// </summary>
        public TelaInicial()
        {
            InitializeComponent();
            Tabelas = new Controller.ViewController(this);
            Notificacao = new ToolTip();
        }

        /// <summary>
        /// Wires the shared handlers, then loads the persisted settings into the controls, binds
        /// the grids and resets the timing state. The handlers are attached before the controls are
        /// set, so every change made here already passes through Projeto_CheckedChanged or
        /// SaidaModulos_TextChanged and writes its value back to CompiladorHelpers.
        /// </summary>
        private void TelaInicial_Load(object sender, EventArgs e)
        {
            try
            {
                // The Registros button starts disabled, and ClassificarControles also sets it to
                // false every time it runs.
                btnRegistros.Enabled = false;

                // All of these buttons share one handler, which tells them apart by Name. Any new
                // button needs both a line here and a branch in Botao_Click.
                btnGravarConfig.Click += new EventHandler(Botao_Click);
                btnBuscarLocalSaida.Click += new EventHandler(Botao_Click);

                btnGravarVBP.Click += new EventHandler(Botao_Click);
                btnRecarregarVBP.Click += new EventHandler(Botao_Click);

                btnVersaoComponentesAplicar.Click += new EventHandler(Botao_Click);
                
                btnCancelarComponentes.Click += new EventHandler(Botao_Click);
                btnCancelarModulos.Click += new EventHandler(Botao_Click);
                btnAjusteRapido.Click += new EventHandler(Botao_Click);
                btnCompilarComponentes.Click += new EventHandler(Botao_Click);
                btnCompilarModulos.Click += new EventHandler(Botao_Click);
                btnCopiarProjetos.Click += new EventHandler(Botao_Click);
                btnCopiarComponentesExternos.Click += new EventHandler(Botao_Click);

                btnRegistros.Click += new EventHandler(Botao_Click);
                btnAbrirPastaLocal.Click += new EventHandler(Botao_Click);

                // Each radio button of a pair is hooked. The handler acts only for the button that
                // became checked, so the unchecked partner's event does nothing.
                rdgVB6Grupo.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                rdgVB6Modulo.CheckedChanged += new EventHandler(Projeto_CheckedChanged);

                rdgVB6Debug.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                rdgVB6Release.CheckedChanged += new EventHandler(Projeto_CheckedChanged);

                rdgVB6DRADEVIOBeta.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                rdgVB6DRADEVIONormal.CheckedChanged += new EventHandler(Projeto_CheckedChanged);

                rdgVB6completo.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                rdgVB6Reduzido.CheckedChanged += new EventHandler(Projeto_CheckedChanged);

                cbxCopiarModulos.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                cbxCheckOutComponentes.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                cbxCheckOutModulos.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                cbxCheckOutConfigJson.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                cbxMarcarModulos.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                cbxMarcarComponentes.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                cbxMarcarComponentesFixo.CheckedChanged += new EventHandler(Projeto_CheckedChanged);
                cbxContinuarCompilacaoModulos.CheckedChanged += new EventHandler(Projeto_CheckedChanged);

                // Only the modules grid drives the VBP line viewer on the right. Changing its
                // current row reloads dgvModulosLinhas.
                dgvModulos.SelectionChanged += new EventHandler(DataGrid_SelectionChanged);
                dgvComponentes.CellValidating += new DataGridViewCellValidatingEventHandler(DataGrid_CellValidating);
                dgvComponentesFixo.CellValidating += new DataGridViewCellValidatingEventHandler(DataGrid_CellValidating);
                dgvModulos.CellValidating += new DataGridViewCellValidatingEventHandler(DataGrid_CellValidating);

                // Only dgvComponentes gets the value-changed deselect. The other grids rely on
                // CellValidating alone.
                dgvComponentes.CellValueChanged += new DataGridViewCellEventHandler(DataGrid_CellValueChanged);

                dgvComponentes.CellBeginEdit += new DataGridViewCellCancelEventHandler(DataGrid_CellBeginEdit);
                dgvComponentesFixo.CellBeginEdit += new DataGridViewCellCancelEventHandler(DataGrid_CellBeginEdit);
                dgvModulos.CellBeginEdit += new DataGridViewCellCancelEventHandler(DataGrid_CellBeginEdit);

                dgvComponentes.DataBindingComplete += new DataGridViewBindingCompleteEventHandler(DataGrid_DataBindingComplete);
                dgvComponentesFixo.DataBindingComplete += new DataGridViewBindingCompleteEventHandler(DataGrid_DataBindingComplete);
                dgvModulos.DataBindingComplete += new DataGridViewBindingCompleteEventHandler(DataGrid_DataBindingComplete);

                txtLocalSaida.TextChanged += new EventHandler(SaidaModulos_TextChanged);

                // The designer checks Normal, Debug, Grupo and Completa by default. Assigning
                // those again raises no event, but choosing the other option of a pair fires
                // Projeto_CheckedChanged and stores the same setting again.
                if (Controller.CompiladorHelpers.SISTEMA_TipoCompilacaoUAU == Controller.TipoCompilacaoUAU.Normal)
                {
                    rdgVB6DRADEVIONormal.Checked = true;
                    rdgVB6DRADEVIOBeta.Checked = false;
                }
                else
                {
                    rdgVB6DRADEVIONormal.Checked = false;
                    rdgVB6DRADEVIOBeta.Checked = true;
                }

                if (Controller.CompiladorHelpers.SISTEMA_CompilarProjetoComo == Controller.TipoCompilacaoProjeto.Debug)
                {
                    rdgVB6Debug.Checked = true;
                    rdgVB6Release.Checked = false;
                }
                else
                {
                    rdgVB6Debug.Checked = false;
                    rdgVB6Release.Checked = true;
                }

                // If the setting is VBG, rdgVB6Grupo is already checked, so no event fires here
                // and ValidarItensSelecionados is not called during Load.
                if (Controller.CompiladorHelpers.SISTEMA_AbrirProjetoPor == Controller.TipoAberturaProjeto.VBG)
                {
                    rdgVB6Grupo.Checked = true;
                    rdgVB6Modulo.Checked = false;
                }
                else
                {
                    rdgVB6Grupo.Checked = false;
                    rdgVB6Modulo.Checked = true;
                }

                if (Controller.CompiladorHelpers.SISTEMA_AbrirVB6Como == Controller.TipoAberturaVB6.Completo)
                {
                    rdgVB6completo.Checked = true;
                    rdgVB6Reduzido.Checked = false;
                }
                else
                {
                    rdgVB6completo.Checked = false;
                    rdgVB6Reduzido.Checked = true;
                }

                // Preliminary button state. The txtLocalSaida assignment and the cbxCopiarModulos
                // change below both end in ClassificarCopiaComponentes, which can override it.
                if (string.IsNullOrEmpty(Controller.CompiladorHelpers.SISTEMA_LocalSaidaModulos))
                {
                    btnCopiarProjetos.Enabled = false;
                    btnCopiarComponentesExternos.Enabled = false;
                }
                else
                {
                    btnCopiarProjetos.Enabled = true;
                    btnCopiarComponentesExternos.Enabled = true;
                }

                // When the text actually changes, this assignment raises SaidaModulos_TextChanged.
                // That handler checks that the folder exists, may reset the text and stores the
                // result back into SISTEMA_LocalSaidaModulos.
                txtLocalSaida.Text = Controller.CompiladorHelpers.SISTEMA_LocalSaidaModulos;

                // Both copy checkboxes load from the same setting. Changing the first one mirrors
                // into the second through SetarValorControleCheckBox, so the two stay equal.
                cbxCopiarModulos.Checked = Controller.CompiladorHelpers.SISTEMA_CopiarArquivosSaida;
                cbxCopiarComponentes.Checked = Controller.CompiladorHelpers.SISTEMA_CopiarArquivosSaida;
                cbxContinuarCompilacaoModulos.Checked = false;

                // The filter box shares the option handler and is matched there by txtFiltro.Name.
                txtFiltro.TextChanged += new EventHandler(Projeto_CheckedChanged);

                txtVersao.Text = Controller.CompiladorHelpers.BuscarMaiorNumeroVersao();

                txtNomeBranch.Text = Controller.CompiladorHelpers.SISTEMA_PathRaiz;

                // Binding raises DataBindingComplete with a Reset, which colours each row and
                // locks the checkbox of any project whose file is missing.
                dgvComponentes.DataSource = Tabelas.TabelaComponentes;
                dgvComponentesFixo.DataSource = Tabelas.TabelaComponentesFixos;
                dgvModulos.DataSource = Tabelas.TabelaModulos;

                MarcandoControle = false;

                InicioCompilacao = DateTime.MinValue;
                TodasCompilacoes = null;
                TotalSelecionados = 0;

                ConfigurarToolTip();
                // Appends the application version to the designer title.
                this.Text = this.Text + " - " + Controller.CompiladorHelpers.VersaoDoSistema();
            }
            catch (Exception e1)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e1);
            }
        }

        #endregion

        #region Eventos

        /// <summary>
        /// Recolours every row after a full rebind. Rows whose project is missing are red with a
        /// read-only selection cell (column 0). Rows with a fixed version whose compiled version
        /// differs numerically are coral. All others are black and editable. Only Reset is handled,
        /// so edits to single items keep their current colour.
        /// </summary>
        private void DataGrid_DataBindingComplete(object sender, DataGridViewBindingCompleteEventArgs e)
        {
            try
            {
                if (e.ListChangedType != System.ComponentModel.ListChangedType.Reset)
                {
                    return;
                }

                if (!(sender is DataGridView dg))
                {
                    return;
                }

                ILinhaTabela dr = null;
                for (int i = 0; i < dg.Rows.Count; i++)
                {
                    dr = dg.Rows[i].DataBoundItem as ILinhaTabela;
                    // The coral branch leaves the ReadOnly state of cell 0 unchanged.
                    if (dr != null && !dr.Controle().ProjetoExiste)
                    {
                        dg.Rows[i].DefaultCellStyle.ForeColor = Color.Red;
                        dg.Rows[i].Cells[0].ReadOnly = true;
                    }
                    else if (dr != null && !string.IsNullOrEmpty(dr.Controle().VersaoFixa) && Controller.CompiladorHelpers.ToNumeros(dr.Controle().VersaoCompilada, decimal.Zero) != Controller.CompiladorHelpers.ToNumeros(dr.Controle().VersaoFixa, decimal.Zero))
                    {
                        dg.Rows[i].DefaultCellStyle.ForeColor = Color.Coral;
                    }
                    else
                    {
                        dg.Rows[i].DefaultCellStyle.ForeColor = Color.Black;
                        dg.Rows[i].Cells[0].ReadOnly = false;
                    }
                }
            }
            catch (Exception e1)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e1);
            }
        }

        /// <summary>
        /// Backs up CellValidating for dgvComponentes. If a selection cell ends up checked while
        /// the tool opens projects by group (VBG) and the row cannot compile by group, the bound
        /// item is unchecked again.
        /// </summary>
        private void DataGrid_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                if (!(sender is DataGridView dg) || dg.CurrentRow == null || dg.CurrentCell == null)
                {
                    return;
                }

                if (!(dg.CurrentRow.DataBoundItem is ILinhaTabela linhaTabela))
                {
                    return;
                }

                if (ColunasSelecao.Contains(dg.Columns[e.ColumnIndex].Name) &&
                    Controller.CompiladorHelpers.SISTEMA_AbrirProjetoPor == Controller.TipoAberturaProjeto.VBG &&
                    !linhaTabela.Controle().CompilarProjetoPorGrupo &&
                    linhaTabela.Selecionado)
                {
                    linhaTabela.Selecionado = false;
                }
            }
            catch (Exception e1)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e1);
            }
        }

        /// <summary>
        /// Runs on commit of a cell edit and rejects three kinds of input by setting e.Cancel,
        /// which keeps the cell in edit mode. A row not bound to an ILinhaTabela is always
        /// rejected.
        /// </summary>
        private void DataGrid_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
            try
            {
                if (!(sender is DataGridView dg) || dg.CurrentRow == null || dg.CurrentCell == null)
                {
                    return;
                }

                if (!(dg.CurrentRow.DataBoundItem is ILinhaTabela linhaTabela))
                {
                    e.Cancel = true;
                    return;
                }

                // The Grupo column exists only in the modules grid. Rows with the same number are
                // compiled in parallel, so the value must be an integer checked by IsInteiro and
                // IsPertence against 0 and 99. For example, "5" passes, while "abc" or "150" is
                // rejected.
                if (dg.Name == dgvModulos.Name && dg.Columns[e.ColumnIndex].Name == modGrupo.Name)
                {
                    if (!Controller.CompiladorHelpers.IsInteiro(e.FormattedValue) ||
                        !Controller.CompiladorHelpers.IsPertence(e.FormattedValue, 0, 99))
                    {
                        Controller.CompiladorHelpers.Alerta("O Grupo informado não é válido, informe um grupo entre 0 e 99");
                        e.Cancel = true;
                    }
                }
                // Each row's controller decides which version formats are valid for its type. The
                // true argument is passed through to VersaoValida unchanged.
                if (ColunasVersaoACompilar.Contains(dg.Columns[e.ColumnIndex].Name) && !linhaTabela.Controle().VersaoValida(e.FormattedValue, true))
                {
                    Controller.CompiladorHelpers.Alerta("O número da versão informada não é valido. Verifique os formatos válidos para cada tipo.");
                    e.Cancel = true;
                }
                // Because of the && short-circuit, the bool cast runs only for the selection
                // column, where the formatted value is a checkbox bool. Checking a row that cannot
                // be compiled by group while VBG is active is cancelled, and the item is unchecked
                // as well.
                if (ColunasSelecao.Contains(dg.Columns[e.ColumnIndex].Name) &&
                    Controller.CompiladorHelpers.SISTEMA_AbrirProjetoPor == Controller.TipoAberturaProjeto.VBG &&
                    !linhaTabela.Controle().CompilarProjetoPorGrupo &&
                    (bool)e.FormattedValue)
                {
                    e.Cancel = true;
                    linhaTabela.Selecionado = false;
                    Controller.CompiladorHelpers.Alerta("O componente ou modulo, não pode ser compilado quando o projeto está configurado para abrir por grupo.");
                }

                // Repaints so that a Selecionado value reset on the bound item shows at once.
                dg.Refresh();
            }
            catch (Exception e1)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e1);
            }
        }

        /// <summary>
        /// Stops editing of a version cell before it starts for rows whose component does not
        /// accept a version change. Other columns are left alone.
        /// </summary>
        private void DataGrid_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            try
            {
                if (!(sender is DataGridView dg) || dg.CurrentRow == null || dg.CurrentCell == null)
                {
                    return;
                }

                ILinhaTabela linhaTabela = dg.CurrentRow.DataBoundItem as ILinhaTabela;
                if (ColunasVersaoACompilar.Contains(dg.Columns[e.ColumnIndex].Name) && !(linhaTabela.ComponenteAceitaAlterarVersao()))
                {
                    e.Cancel = true;
                }
            }
            catch (Exception e1)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e1);
            }
        }

        /// <summary>
        /// Shows the current module's project file lines, or nothing if that module has no line
        /// list.
        /// </summary>
        private void DataGrid_SelectionChanged(object sender, EventArgs e)
        {
            try
            {
                // Clearing the filter first raises txtFiltro.TextChanged when it held text. That
                // re-filters the previous row before this row is shown unfiltered.
                txtFiltro.Text = string.Empty;

                if (!(sender is DataGridView dg) || dg.CurrentRow == null || dg.CurrentRow.Index < 0)
                {
                    return;
                }

                ILinhaTabela linhaTabela = dg.CurrentRow.DataBoundItem as ILinhaTabela;
                if (linhaTabela.Controle().LinhasArquivoFiltro != null)
                {
                    linhaTabela.Controle().AplicarFiltro(txtFiltro.Text);
                    dgvModulosLinhas.DataSource = linhaTabela.Controle().LinhasArquivoFiltro;
                }
                else
                {
                    dgvModulosLinhas.DataSource = null;
                }                
            }
            catch (Exception e1)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e1);
            }
        }
        
        /// <summary>
        /// Accepts only digits, 'n', '.' and backspace (char 8) in the version box. Pasted text is
        /// not filtered here; Botao_Click checks it with VersaoValida before applying it.
        /// </summary>
        private void txtVersao_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!char.IsDigit(e.KeyChar) && e.KeyChar != 'n' && e.KeyChar != 8 && e.KeyChar != '.')
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Stores the output folder. A non-empty path that does not exist is rejected with an alert
        /// and replaced by the last stored folder if that still exists, otherwise by an empty
        /// string. The replacement raises this handler again, but that valid or empty value passes
        /// straight through.
        /// </summary>
        private void SaidaModulos_TextChanged(object sender, EventArgs e)
        {
            if (!string.IsNullOrEmpty(txtLocalSaida.Text) && !System.IO.Directory.Exists(txtLocalSaida.Text))
            {
                Controller.CompiladorHelpers.Alerta("A pasta [ " + txtLocalSaida.Text + " ] informada para saída dos componentes e módulos compilados não existe.");

                if (!string.IsNullOrEmpty(Controller.CompiladorHelpers.SISTEMA_LocalSaidaModulos) &&
                    System.IO.Directory.Exists(Controller.CompiladorHelpers.SISTEMA_LocalSaidaModulos))
                {
                    txtLocalSaida.Text = Controller.CompiladorHelpers.SISTEMA_LocalSaidaModulos;
                }
                else
                {
                    txtLocalSaida.Text = string.Empty;
                }

                // The stored setting and the copy buttons are always updated, so they match
                // whatever the text box holds after the correction.
                Controller.CompiladorHelpers.SISTEMA_LocalSaidaModulos = txtLocalSaida.Text;

                ClassificarCopiaComponentes();
                return;
            }

            Controller.CompiladorHelpers.SISTEMA_LocalSaidaModulos = txtLocalSaida.Text;

            ClassificarCopiaComponentes();
        }

        /// <summary>
        /// Shared handler for every option control and the filter box. It finds the sender by Name
        /// and writes the new choice into the matching CompiladorHelpers setting, then updates
        /// dependent controls. Only the first matching branch runs.
        /// </summary>
        private void Projeto_CheckedChanged(object sender, EventArgs e)
        {
            if (!(sender is Control controle))
            {
                return;
            }

            try
            {
                // Switching to group opening (VBG) makes the controller revalidate every
                // selection, since rows that cannot compile by group must be unselected. The grids
                // are then repainted, and DoEvents lets the repaint show at once.
                if (rdgVB6Grupo.Name == controle.Name && rdgVB6Grupo.Checked)
                {
                    Controller.CompiladorHelpers.SISTEMA_AbrirProjetoPor = Controller.TipoAberturaProjeto.VBG;
                    Tabelas.ValidarItensSelecionados();
                    dgvComponentes.Refresh();
                    dgvComponentesFixo.Refresh();
                    dgvModulos.Refresh();
                    Application.DoEvents();
                }
                else if (rdgVB6Modulo.Name == controle.Name && rdgVB6Modulo.Checked)
                {
                    Controller.CompiladorHelpers.SISTEMA_AbrirProjetoPor = Controller.TipoAberturaProjeto.VBP;
                }
                else if (rdgVB6Debug.Name == controle.Name && rdgVB6Debug.Checked)
                {
                    Controller.CompiladorHelpers.SISTEMA_CompilarProjetoComo = Controller.TipoCompilacaoProjeto.Debug;
                }
                else if (rdgVB6Release.Name == controle.Name && rdgVB6Release.Checked)
                {
                    Controller.CompiladorHelpers.SISTEMA_CompilarProjetoComo = Controller.TipoCompilacaoProjeto.Release;
                }
                else if (rdgVB6DRADEVIONormal.Name == controle.Name && rdgVB6DRADEVIONormal.Checked)
                {
                    Controller.CompiladorHelpers.SISTEMA_TipoCompilacaoUAU = Controller.TipoCompilacaoUAU.Normal;
                }
                else if (rdgVB6DRADEVIOBeta.Name == controle.Name && rdgVB6DRADEVIOBeta.Checked)
                {
                    Controller.CompiladorHelpers.SISTEMA_TipoCompilacaoUAU = Controller.TipoCompilacaoUAU.Beta;
                }
                else if (cbxCheckOutConfigJson.Name == controle.Name)
                {
                    // The stored flag is whatever CarregarTFS returns for the requested state, so
                    // it can differ from the checkbox. The checkbox itself is not corrected in
                    // this branch.
                    Controller.CompiladorHelpers.SISTEMA_ExecutarCheckOutConfig = Controller.TFSControl.CarregarTFS(cbxCheckOutConfigJson.Checked);
                }
                else if (rdgVB6completo.Name == controle.Name && rdgVB6completo.Checked)
                {
                    Controller.CompiladorHelpers.SISTEMA_AbrirVB6Como = Controller.TipoAberturaVB6.Completo;
                }
                else if (rdgVB6Reduzido.Name == controle.Name && rdgVB6Reduzido.Checked)
                {
                    Controller.CompiladorHelpers.SISTEMA_AbrirVB6Como = Controller.TipoAberturaVB6.Reduzido;
                }
                else if (cbxCopiarModulos.Name == controle.Name)
                {
                    // Example: checking cbxCopiarModulos stores true and then checks
                    // cbxCopiarComponentes. That raises this handler for the second box, whose
                    // inner SetarValorControleCheckBox call returns early because MarcandoControle
                    // is set, so the mirroring stops after one step.
                    Controller.CompiladorHelpers.SISTEMA_CopiarArquivosSaida = cbxCopiarModulos.Checked;
                    ClassificarCopiaComponentes();

                    SetarValorControleCheckBox(Controller.CompiladorHelpers.SISTEMA_CopiarArquivosSaida, cbxCopiarComponentes);
                    Application.DoEvents();
                }
                else if (cbxCopiarComponentes.Name == controle.Name)
                {
                    Controller.CompiladorHelpers.SISTEMA_CopiarArquivosSaida = cbxCopiarComponentes.Checked;
                    SetarValorControleCheckBox(Controller.CompiladorHelpers.SISTEMA_CopiarArquivosSaida, cbxCopiarModulos);
                    ClassificarCopiaComponentes();
                    Application.DoEvents();
                }
                else if (cbxCheckOutModulos.Name == controle.Name)
                {
                    // CarregarTFS decides the effective check-out state. Both check-out boxes are
                    // then set to it. WinForms raises CheckedChanged only on a real change, so a
                    // box that already holds the value does not re-enter. A box that CarregarTFS
                    // turns back off re-enters once with false.
                    Controller.CompiladorHelpers.SISTEMA_ExecutarCheckOut = Controller.TFSControl.CarregarTFS(cbxCheckOutModulos.Checked);

                    cbxCheckOutModulos.Checked = Controller.CompiladorHelpers.SISTEMA_ExecutarCheckOut;
                    cbxCheckOutComponentes.Checked = Controller.CompiladorHelpers.SISTEMA_ExecutarCheckOut;
                }
                else if (cbxContinuarCompilacaoModulos.Name == controle.Name)
                {
                    Controller.CompiladorHelpers.SISTEMA_ContinuarMesmoSeOcorreErrosModulos = cbxContinuarCompilacaoModulos.Checked;
                }
                else if (cbxCheckOutComponentes.Name == controle.Name)
                {
                    Controller.CompiladorHelpers.SISTEMA_ExecutarCheckOut = Controller.TFSControl.CarregarTFS(cbxCheckOutComponentes.Checked);

                    cbxCheckOutModulos.Checked = Controller.CompiladorHelpers.SISTEMA_ExecutarCheckOut;
                    cbxCheckOutComponentes.Checked = Controller.CompiladorHelpers.SISTEMA_ExecutarCheckOut;
                }
                else if (cbxMarcarComponentes.Name == controle.Name)
                {
                    // The label flips between marking and unmarking all rows. The last argument
                    // tells MarcarComponentes which table to change: false for the compiled
                    // components and true for the fixed ones.
                    if (!cbxMarcarComponentes.Checked)
                    {
                        cbxMarcarComponentes.Text = "Marcar todos";
                    }
                    else
                    {
                        cbxMarcarComponentes.Text = "Desmarcar todos";
                    }

                    Tabelas.MarcarComponentes(cbxMarcarComponentes.Checked, false);
                    dgvComponentes.Refresh();

                    // In Debug mode the two component grids are marked together. Setting the
                    // partner box runs its own branch, which sets this box back to the value it
                    // already holds, so no further event follows.
                    if (Controller.CompiladorHelpers.SISTEMA_CompilarProjetoComo == Controller.TipoCompilacaoProjeto.Debug)
                    {
                        cbxMarcarComponentesFixo.Checked = cbxMarcarComponentes.Checked;
                    }
                }
                else if (cbxMarcarComponentesFixo.Name == controle.Name)
                {
                    if (!cbxMarcarComponentesFixo.Checked)
                    {
                        cbxMarcarComponentesFixo.Text = "Marcar todos";
                    }
                    else
                    {
                        cbxMarcarComponentesFixo.Text = "Desmarcar todos";
                    }

                    Tabelas.MarcarComponentes(cbxMarcarComponentesFixo.Checked, true);
                    dgvComponentesFixo.Refresh();

                    if (Controller.CompiladorHelpers.SISTEMA_CompilarProjetoComo == Controller.TipoCompilacaoProjeto.Debug)
                    {
                        cbxMarcarComponentes.Checked = cbxMarcarComponentesFixo.Checked;
                    }
                }
                else if (cbxMarcarModulos.Name == controle.Name)
                {
                    if (!cbxMarcarModulos.Checked)
                    {
                        cbxMarcarModulos.Text = "Marcar todos";
                    }
                    else
                    {
                        cbxMarcarModulos.Text = "Desmarcar todos";
                    }

                    Tabelas.MarcarModulos(cbxMarcarModulos.Checked);
                    dgvModulos.Refresh();
                }
                else if (txtFiltro.Name == controle.Name)
                {
                    // The filter applies to the current modules row. With no current row, or one
                    // not bound to an ILinhaTabela, the text changes but the line view is left as
                    // it is.
                    if (dgvModulos.CurrentRow == null ||
                        dgvModulos.CurrentRow.DataBoundItem == null)
                    {
                        return;
                    }

                    ILinhaTabela linhaTabela = dgvModulos.CurrentRow.DataBoundItem as ILinhaTabela;
                    if (linhaTabela == null)
                    {
                        return;
                    }

                    // The controller rebuilds the row's filtered line list. It is bound again here
                    // because the list reference can change.
                    Tabelas.FiltroLinhasModulos(linhaTabela, txtFiltro.Text);
                    dgvModulosLinhas.DataSource = linhaTabela.Controle().LinhasArquivoFiltro;
                }
            }
            catch (Exception e1)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e1);
            }
        }

        /// <summary>
        /// Shared click handler for every button wired in Load. It dispatches on the button's Name,
        /// and every failure goes to TratarErrosSistema.
        /// </summary>
        private void Botao_Click(object sender, EventArgs e)
        {
            try
            {
                if (!(sender is Button botao))
                {
                    return;
                }

                if (botao.Name == btnGravarConfig.Name)
                {
                    Controller.CompiladorHelpers.SISTEMA_Configuracao.GravarArquivoConfig();
                    return;
                }
                else if (botao.Name == btnBuscarLocalSaida.Name)
                {
                    // The returned folder goes through SaidaModulos_TextChanged, which validates
                    // and stores it.
                    txtLocalSaida.Text = Controller.CompiladorHelpers.AbrirPastaSalvarArquivos("Escolha o local onde salvar os arquivos");
                }
                else if (botao.Name == btnGravarVBP.Name && dgvModulos.CurrentRow != null)
                {
                    ILinhaTabela linhaTabela = dgvModulos.CurrentRow.DataBoundItem as ILinhaTabela;
                    if (linhaTabela == null)
                    {
                        return;
                    }

                    linhaTabela.Controle().ArquivoModuloGravarProjeto();
                    return;
                }
                else if (botao.Name == btnRecarregarVBP.Name && dgvModulos.CurrentRow != null)
                {
                    ILinhaTabela linhaTabela = dgvModulos.CurrentRow.DataBoundItem as ILinhaTabela;
                    if (linhaTabela == null)
                    {
                        return;
                    }

                    // Reloads the original file into memory only when the original was kept, so a
                    // module without one stays as it is.
                    if (linhaTabela.Controle().ArquivoAssemblyOriginal != null)
                    {
                        linhaTabela.Controle().ArquivoModuloCarregar();
                    }
                }
                else if (botao.Name == btnVersaoComponentesAplicar.Name)
                {
                    // The version box is checked at the controller level (false argument) and then
                    // applied to the selected components.
                    if (!Tabelas.VersaoValida(txtVersao.Text, false))
                    {
                        Controller.CompiladorHelpers.Alerta("O número da versão informada não é um número válido.");
                        return;
                    }

                    Tabelas.SetarVersaoACompilarComponentes(txtVersao.Text);
                    dgvComponentes.Refresh();
                }
                else if (botao.Name == btnCancelarComponentes.Name)
                {
                    // Cancelling sets a global abort flag for the running job and unlocks the
                    // controls at once, without waiting for the worker thread to stop.
                    Controller.CompiladorHelpers.SISTEMA_Abortar = true;
                    ClassificarControles(false);
                }
                else if (botao.Name == btnCancelarModulos.Name)
                {
                    Controller.CompiladorHelpers.SISTEMA_Abortar = true;
                    ClassificarControles(false);
                }
                else if (botao.Name == btnAjusteRapido.Name)
                {
                    // Quick adjust and the copy jobs lock every control, including the cancel
                    // buttons, because these jobs have no cancel path.
                    ClassificarControles(true, true);
                    Tabelas.IniciarAjusteRapidoThread();
                }
                else if (botao.Name == btnCompilarModulos.Name)
                {
                    // Module compilation refuses to start if any selected module lacks its
                    // version, or if projects open by group (VBG) or in reduced mode. These checks
                    // come before any control is locked, so a refusal leaves the form untouched.
                    if (!Tabelas.PodeIniciarCompilacaoModulos())
                    {
                        Controller.CompiladorHelpers.Alerta("Não é possível iniciar a compilação, existem modulos selecionados que não estão com a versão informada.");
                        return;
                    }
                    else if (Controller.CompiladorHelpers.SISTEMA_AbrirProjetoPor == Controller.TipoAberturaProjeto.VBG)
                    {
                        Controller.CompiladorHelpers.Alerta("Não é possível iniciar a compilação, a opção de compilação dos EXE não pode ser de abrir os projetos por Grupos (VBG).");
                        return;
                    }
                    else if (Controller.CompiladorHelpers.SISTEMA_AbrirVB6Como == Controller.TipoAberturaVB6.Reduzido)
                    {
                        Controller.CompiladorHelpers.Alerta("Não é possível iniciar a compilação, a opção de compilação dos EXE não pode ter projetos com abertura reduzida.");
                        return;
                    }

                    ClassificarControles(true);

                    #region Inicio de Contagem da Compilacao

                    // Starts a timing session only if none is active, so runs after an
                    // unsuccessful one keep adding to the same start time, duration bag and total.
                    if (InicioCompilacao == DateTime.MinValue)
                    {
                        InicioCompilacao = DateTime.Now;
                    }

                    if (TodasCompilacoes == null)
                    {
                        TodasCompilacoes = new ConcurrentBag<TimeSpan>();
                    }

                    if (TotalSelecionados == 0)
                    {
                        // The total counts only the modules selected at this moment. It drives the
                        // percentage in AtualizarInformacoes.
                        TotalSelecionados = Tabelas.TabelaModulos.Where(x => x.Selecionado).ToArray().Length;
                    }

                    StatusMensagem("Início da compilação: " + InicioCompilacao.ToString("HH:mm:ss"));
                    #endregion

                    Tabelas.IniciarCompilacaoModulosThread();
                }
                else if (botao.Name == btnCompilarComponentes.Name)
                {
                    if (!Tabelas.PodeIniciarCompilacaoComponentes())
                    {
                        Controller.CompiladorHelpers.Alerta("Não é possível iniciar a compilação, existem componentes selecionados que não estão com a versão informada.");
                        return;
                    }

                    ClassificarControles(true);

                    #region Inicio de Contagem da Compilacao

                    if (InicioCompilacao == DateTime.MinValue)
                    {
                        InicioCompilacao = DateTime.Now;
                    }

                    if (TodasCompilacoes == null)
                    {
                        TodasCompilacoes = new ConcurrentBag<TimeSpan>();
                    }

                    if (TotalSelecionados == 0)
                    {
                        // For components the total adds the selected rows of both component
                        // tables. For example, 3 compiled and 2 fixed components give 5.
                        TotalSelecionados = 
                            Tabelas.TabelaComponentes.Where(x => x.Selecionado).ToArray().Length +
                            Tabelas.TabelaComponentesFixos.Where(x => x.Selecionado).ToArray().Length;
                    }

                    StatusMensagem("Início da compilação: " + InicioCompilacao.ToString("HH:mm:ss"));
                    #endregion

                    Tabelas.IniciarCompilacaoComponentesThread();
                }
                else if (botao.Name == btnCopiarProjetos.Name)
                {
                    ClassificarControles(true, true);
                    Tabelas.CopiarComponentesAtuais();
                }
                else if (botao.Name == btnCopiarComponentesExternos.Name)
                {
                    // This copy runs on the UI thread, so controls are locked for its duration and
                    // unlocked right after it returns.
                    ClassificarControles(true, true);
                    ClassificarCopiaComponentes(false);
                    Controller.ArquivosControl.CopiarPacotesSaidaModulos();
                    ClassificarControles(false);
                }
                else if (botao.Name == btnRegistros.Name)
                {
                    ClassificarControles(true, true);

                    // Opens the registry maintenance dialog modally and disposes it after it
                    // closes.
                    Registros inicio = new Registros();
                    inicio.ShowDialog();
                    inicio.Dispose();

                    ClassificarControles(false);
                }
                else if (botao.Name == btnAbrirPastaLocal.Name)
                {
                    // The branch path box is read-only and filled from SISTEMA_PathRaiz during
                    // Load. An empty path opens nothing.
                    if(!string.IsNullOrEmpty(txtNomeBranch.Text))
                    {
                        Controller.CompiladorHelpers.AbrirPastaExplorer(txtNomeBranch.Text);
                    }
                    
                }
            }
            catch (Exception e1)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e1);

            }
        }

        #endregion

        #region Métodos Públicos

        /// <summary>
        /// Called by the controller when one item finishes. The work is marshalled to the UI thread
        /// with Invoke. It records the item's duration, updates the progress text and percentage,
        /// and repaints the grid that owns the item.
        /// </summary>
        public void AtualizarInformacoes(Controller.ViewController.ILinhaTabela linha)
        {
            try
            {
                this.Invoke(new Action(() =>
                {
                    DataGridView dgv = null;
                    // Finds the owning grid by matching the item's controller ID against each
                    // table's Ordem. If more than one table matches, the last check wins, so
                    // modules take precedence.
                    if (Tabelas.TabelaComponentes.Where(x => x.Ordem == linha.Controle().ID).FirstOrDefault() != null)
                    {
                        dgv = dgvComponentes;
                    }

                    if (Tabelas.TabelaComponentesFixos.Where(x => x.Ordem == linha.Controle().ID).FirstOrDefault() != null)
                    {
                        dgv = dgvComponentesFixo;
                    }

                    if (Tabelas.TabelaModulos.Where(x => x.Ordem == linha.Controle().ID).FirstOrDefault() != null)
                    {
                        dgv = dgvModulos;
                    }

                    #region Fim de Contagem de tempo
                    try
                    {
                        if (linha != null && linha.Controle() != null)
                        {
                            // The duration runs from the item's own TempoInicio to now. The total
                            // below is the sum of these durations, so items compiled in parallel
                            // can make it larger than the wall-clock time.
                            TodasCompilacoes.Add(DateTime.Now - linha.TempoInicio);
                            // Example: 3 items finished out of TotalSelecionados 8 gives 3 / 8 ×
                            // 100 = 37.5, which the int cast truncates to 37. With
                            // TotalSelecionados 0 the division throws, and the empty catch skips
                            // the message.
                            decimal porcentagem = (Convert.ToDecimal(TodasCompilacoes.Count) / Convert.ToDecimal(TotalSelecionados)) * 100;
                            TimeSpan tempoGasto = new TimeSpan(TodasCompilacoes.Sum(x => x.Ticks));
                            string texto = 
                                "A compilação inicio às " + Convert.ToDateTime(InicioCompilacao).ToString("HH:mm:ss") +
                                ", o tempo total gasto até aqui é " + tempoGasto.Hours.ToString().PadLeft(2, '0') + ":" + tempoGasto.Minutes.ToString().PadLeft(2, '0') + ":" + tempoGasto.Seconds.ToString().PadLeft(2, '0') + ". Total concluído";

                            StatusMensagem(texto, (int)porcentagem);
                        }
                    }
                    catch
                    {
                    }
                    #endregion

                    if (dgv != null)
                    {
                        dgv.Refresh();
                    }
                }));
            }
            catch (Exception e)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e);
            }
        }

        /// <summary>
        /// Called by the controller when a job ends. It unlocks the controls on the UI thread,
        /// writes the summary, and shows an alert with the messages only on success.
        /// </summary>
        public void AtualizarControlesEMensagens(bool sucesso, string mensagens)
        {
            try
            {
                this.Invoke(new Action(() =>
                {
                    ClassificarControles(false, false);
                }));

                // Runs outside the Invoke. It posts its status text with BeginInvoke through
                // StatusMensagem.
                ConcluirCompilacaoMensagem(sucesso, mensagens);

                if(sucesso)
                {
                    Controller.CompiladorHelpers.Alerta(mensagens);
                }
            }
            catch (Exception e)
            {
                Controller.CompiladorHelpers.TratarErrosSistema(e);
            }
        }

        #endregion

        #region Métodos Privados

        /// <summary>
        /// The two copy buttons can be enabled only when an output folder is set and copying is
        /// switched on. Otherwise they are always disabled, whatever habilitar says.
        /// </summary>
        private void ClassificarCopiaComponentes(bool habilitar = true)
        {
            if (string.IsNullOrEmpty(Controller.CompiladorHelpers.SISTEMA_LocalSaidaModulos) ||
                !Controller.CompiladorHelpers.SISTEMA_CopiarArquivosSaida)
            {
                btnCopiarProjetos.Enabled = false;
                btnCopiarComponentesExternos.Enabled = false;
                return;
            }

            btnCopiarProjetos.Enabled = habilitar;
            btnCopiarComponentesExternos.Enabled = habilitar;
        }

        /// <summary>
        /// Locks or unlocks the form for a job. executando true disables the start buttons and the
        /// options and enables cancel. desativar true also disables cancel. For example, (true,
        /// true) leaves every listed control disabled, and (false) re-enables the starts and
        /// options and disables cancel.
        /// </summary>
        private void ClassificarControles(bool executando, bool desativar = false)
        {
            bool iniciar = !executando;
            bool cancelar = executando;

            if(desativar)
            {
                iniciar = false;
                cancelar = false;
            }

            btnCompilarComponentes.Enabled = iniciar;
            btnCancelarComponentes.Enabled = cancelar;

            btnCompilarModulos.Enabled = iniciar;
            btnCancelarModulos.Enabled = cancelar;

            btnAjusteRapido.Enabled = iniciar;
            btnVersaoComponentesAplicar.Enabled = iniciar;
            btnGravarConfig.Enabled = iniciar;
            btnGravarVBP.Enabled = iniciar;
            // Registros is disabled on every call, whether the form is being locked or unlocked.
            btnRegistros.Enabled = false;
            ClassificarCopiaComponentes(iniciar);
            btnRecarregarVBP.Enabled = iniciar;

            gbxBeta.Enabled = iniciar;
            gbxCompilacao.Enabled = iniciar;
            gbxProjetos.Enabled = iniciar;
            gbxSaidaArquivos.Enabled = iniciar;
            gbxOutOfMemory.Enabled = iniciar;

            cbxCheckOutComponentes.Enabled = iniciar;
            cbxCheckOutConfigJson.Enabled = iniciar;
            cbxCheckOutModulos.Enabled = iniciar;
            cbxContinuarCompilacaoModulos.Enabled = iniciar;
            cbxCopiarComponentes.Enabled = iniciar;
            cbxCopiarModulos.Enabled = iniciar;
            cbxMarcarComponentes.Enabled = iniciar;
            cbxMarcarModulos.Enabled = iniciar;
        }

        #region Messagens e Status

        /// <summary>
        /// Writes the end-of-run summary. On success it shows the start and end times, the
        /// wall-clock total and the summed compiling time, resets the progress bar to 0 and clears
        /// the timing state. Otherwise it shows only the elapsed time and keeps the state for the
        /// next run. If TodasCompilacoes is null, the Sum throws and nothing is shown.
        /// </summary>
        private void ConcluirCompilacaoMensagem(bool sucesso, string mensagem)
        {
            try
            {
                DateTime fim = DateTime.Now;

                // The wall-clock span is measured from the session start. After an unsuccessful
                // run this still includes earlier attempts.
                TimeSpan final = fim - InicioCompilacao;
                TimeSpan tempoGasto = new TimeSpan(TodasCompilacoes.Sum(x => x.Ticks));
                if (sucesso)
                {
                    StatusMensagem(
                        mensagem +
                        " Início em " + Convert.ToDateTime(InicioCompilacao).ToString("HH:mm:ss") + " até " + Convert.ToDateTime(fim).ToString("HH:mm:ss") + 
                        ". Tempo total da compilação: " + final.Hours.ToString().PadLeft(2, '0') + ":" + final.Minutes.ToString().PadLeft(2, '0') + ":" + final.Seconds.ToString().PadLeft(2, '0') +
                        ". Tempo compilando: " + tempoGasto.Hours.ToString().PadLeft(2, '0') + ":" + tempoGasto.Minutes.ToString().PadLeft(2, '0') + ":" + tempoGasto.Seconds.ToString().PadLeft(2, '0') + ".", 0);

                    InicioCompilacao = DateTime.MinValue;
                    TodasCompilacoes = null;
                    TotalSelecionados = 0;
                }
                else
                {
                    StatusMensagem(mensagem + ", o tempo não foi calculado até o fim da compilação: " + final.Hours.ToString().PadLeft(2, '0') + ":" + final.Minutes.ToString().PadLeft(2, '0') + ":" + final.Seconds.ToString().PadLeft(2, '0'));
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Queues the text update on the progress bar's thread with BeginInvoke, so it can be
        /// called from the UI thread or a worker. The bar value changes only when progresso is
        /// between 0 and Maximum. The default of -1 leaves the bar as it is.
        /// </summary>
        private void StatusMensagem(string mensagem, int progresso = -1)
        {
            lblStatusMensagens.BeginInvoke(new Action(() =>
            {
                lblStatusMensagens.CustomText = mensagem;
                if (progresso > -1 && progresso <= lblStatusMensagens.Maximum)
                {
                    lblStatusMensagens.Value = progresso;
                }
            }));

            Application.DoEvents();
        }

        #endregion

        #region Validacoes e Seleções

        /// <summary>
        /// Sets one or two checkboxes without letting the CheckedChanged handlers they trigger call
        /// this method again. A nested call returns at once while MarcandoControle is true, and the
        /// flag is cleared after the assignments.
        /// </summary>
        private void SetarValorControleCheckBox(bool valor, CheckBox controle1, CheckBox controle2 = null)
        {
            if (MarcandoControle)
            {
                return;
            }
            MarcandoControle = true;

            controle1.Checked = valor;

            if(controle2 != null)
            {
                controle2.Checked = valor;
            }

            MarcandoControle = false;
        }

        #endregion

        #endregion
    }
}
