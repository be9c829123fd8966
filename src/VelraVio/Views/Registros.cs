using System;
using System.Drawing;
using System.Windows.Forms;
using VelraVio.Registros;

namespace VelraVio.Views
{
    /// <summary>
    /// Registry maintenance of the components: lists the registry entries of each component
    /// (analysis), unregisters the marked ones and clears every entry of the components.
    /// </summary>
    public class Registros : Form
    {
        private readonly RegistroManutencaoControl controle = new RegistroManutencaoControl();
        private readonly ComboBox cboComponentes = new ComboBox();
        private readonly DataGridView dgvRegistros = new DataGridView();
        private readonly Label lblMensagem = new Label();

        public Registros()
        {
            Text = "Registros dos componentes";
            StartPosition = FormStartPosition.CenterParent;
            Size = new Size(900, 500);

            var painel = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 34 };
            cboComponentes.DropDownStyle = ComboBoxStyle.DropDownList;
            cboComponentes.Width = 300;
            cboComponentes.DisplayMember = "Nome";
            cboComponentes.DataSource = controle.Componentes;
            cboComponentes.SelectedIndexChanged += (s, e) => { controle.Selecionado = cboComponentes.SelectedItem as RegistroManutencaoControl.ComponentesRegistros; MostrarAnalise(); };
            painel.Controls.Add(cboComponentes);
            painel.Controls.Add(Botao("Analisar", (s, e) => controle.AnalisarSimples()));
            painel.Controls.Add(Botao("Desregistrar marcados", (s, e) => controle.DesRegistrarSelecionados()));
            painel.Controls.Add(Botao("Limpar registros", (s, e) => controle.LimparRegistros()));

            dgvRegistros.Dock = DockStyle.Fill;
            dgvRegistros.AllowUserToAddRows = false;
            lblMensagem.Dock = DockStyle.Bottom;
            lblMensagem.Height = 24;

            Controls.Add(dgvRegistros);
            Controls.Add(painel);
            Controls.Add(lblMensagem);

            controle.ProgressoRegistro += (pos, count, msg) => Mostrar(() => lblMensagem.Text = pos + "/" + count + " " + msg);
            controle.ConclusaoRegistros += (tipo, sucesso) => Mostrar(() =>
            {
                controle.Selecionado = controle.Selecionado;
                MostrarAnalise();
            });
        }

        private static Button Botao(string texto, EventHandler clique)
        {
            var botao = new Button { Text = texto, AutoSize = true };
            botao.Click += clique;
            return botao;
        }

        private void Mostrar(Action acao)
        {
            if (IsDisposed) return;
            if (InvokeRequired) BeginInvoke(acao); else acao();
        }

        private void MostrarAnalise()
        {
            dgvRegistros.DataSource = null;
            dgvRegistros.DataSource = controle.AnaliseRegistro;
            lblMensagem.Text = controle.MensagemRegistro();
        }
    }
}
