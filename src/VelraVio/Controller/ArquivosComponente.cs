/*
 * Represents one line of a module's project file, with its position and a flag marking it for
 * removal; changing the flag after construction asks the owning ComponenteControl to rebuild its
 * stored list of removed lines.
 */
using System.Linq;
using System.Collections.Generic;

namespace VelraVio.Controller
{
    public class ArquivosComponente
    {
        private bool removido;

        private ComponenteControl Atualizar
        {
            get;
            set;
        }

        public ArquivosComponente(string pLinha, List<string> Removidas, int posicao, ComponenteControl control)
        {
            this.Numero = posicao;
            this.Linha = pLinha;
            // Matches ignoring case and surrounding spaces, so " Form1.frm " counts as removed
            // when the list holds "form1.frm"; Atualizar is still null at this point, so
            // construction triggers no rebuild.
            this.Removido = Removidas.Select(x => x.ToLower().Trim()).ToArray().Contains(pLinha.ToLower().Trim());
            Atualizar = control;
        }

        public ArquivosComponente(string pLinha, bool pRemovido, int posicao, ComponenteControl control)
        {
            this.Numero = posicao;
            this.Linha = pLinha;
            this.Removido = pRemovido;
            Atualizar = control;
        }

        public int Numero
        {
            get;
            set;
        }

        public bool Removido
        {
            get
            {
                return removido;
            }
            set
            {
                removido = value;
                if (Atualizar != null)
                {
                    Atualizar.ArquivoModuloCriarLinhasRemovidas();
                }
            }
        }
        public string Linha
        {
            get;
            set;
        }
    }
}
