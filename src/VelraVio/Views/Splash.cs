using System.Drawing;
using System.Windows.Forms;

namespace VelraVio.Views
{
    /// <summary>
    /// Window shown while the program starts or runs from the command line: one progress bar with
    /// the current step written over it.
    /// </summary>
    public class Splash : Form
    {
        private static Splash tela;
        private readonly TextProgressBar barra = new TextProgressBar();

        private Splash()
        {
            FormBorderStyle = FormBorderStyle.FixedSingle;
            StartPosition = FormStartPosition.CenterScreen;
            ControlBox = false;
            ShowInTaskbar = false;
            Text = "VelraVio";
            ClientSize = new Size(520, 40);
            barra.Dock = DockStyle.Fill;
            barra.VisualMode = ProgressBarDisplayMode.TextAndPercentage;
            Controls.Add(barra);
        }

        public static void ShowSplash()
        {
            if (tela != null && !tela.IsDisposed) return;
            tela = new Splash();
            tela.Show();
            Application.DoEvents();
        }

        public static void Progresso(int valor)
        {
            Progresso(valor, null);
        }

        /// <summary>
        /// Moves the bar to valor (0 to 100) and, when given, shows the text of the step. Does
        /// nothing while the window is closed.
        /// </summary>
        public static void Progresso(int valor, string mensagem)
        {
            if (tela == null || tela.IsDisposed) return;
            if (valor >= tela.barra.Minimum && valor <= tela.barra.Maximum)
                tela.barra.Value = valor;
            if (mensagem != null)
                tela.barra.CustomText = mensagem;
            tela.barra.Refresh();
            Application.DoEvents();
        }

        public static void CloseSplash()
        {
            if (tela == null || tela.IsDisposed) return;
            tela.Close();
            tela.Dispose();
            tela = null;
        }
    }
}
