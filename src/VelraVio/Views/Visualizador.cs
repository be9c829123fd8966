using System;
using System.Windows.Forms;

namespace VelraVio.Views
{
    /// <summary>
    /// Messages to the user: the steps of a command-line run on the splash window (and the
    /// console), and alerts in a message box.
    /// </summary>
    public static class Visualizador
    {
        public static void ShowSplashMensagens(string mensagem)
        {
            Console.WriteLine(mensagem);
            Splash.ShowSplash();
            Splash.Progresso(-1, mensagem);
        }

        public static void CloseSplash()
        {
            Splash.CloseSplash();
        }

        public static void ShowAlerta(string mensagem)
        {
            Console.WriteLine(mensagem);
            MessageBox.Show(mensagem, "VelraVio", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }
    }
}
