using System.Windows.Forms;
using static VelraVio.Controller.ViewController;

namespace VelraVio.Controller
{
    /// <summary>
    /// Receives progress for each table row and a final report of the overall result with the
    /// remaining messages.
    /// </summary>
    public interface IAtualizarMensagens
    {
        /// <summary>
        /// Método de atualizar informações
        /// </summary>
        /// <param name="linha">Linha de dados</param>
        void AtualizarInformacoes(ILinhaTabela linha);

        /// <summary>
        /// Método de atualizar controles e mensagens restantes
        /// </summary>
        /// <param name="sucesso">Sucesso</param>
        /// <param name="mensagens">Mensagens restantes</param>
        void AtualizarControlesEMensagens(bool sucesso, string mensagens);
    }

    public interface ICompilador
    {
        /// <summary>
        /// Runs the compilation of one component and returns the event arguments describing the
        /// outcome.
        /// </summary>
        ExecutorEventArgs ExecutarCompilacao(ComponenteControl control);
        void AtualizarCompilacao(ComponenteControl control, bool sucesso);
    }
}
