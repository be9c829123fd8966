/*
 * Concrete structure type holding a code with its module and screen, used to seed the selectable
 * list.
 */
using Talledex.UAU.ArquivosLayout.Interfaces;

namespace Talledex.UAU.ArquivosLayout.DTOs
{
    public class TipoEstrutura : ITipoEstrutura
    {
        public int Codigo { get; set; }
        public string Modulo { get; set; }
        public string Tela { get; set; }

        public TipoEstrutura()
        {

        }

        /// <summary>
        /// Codigo takes the integer value of an eTipoEstrutura member.
        /// </summary>
        public TipoEstrutura(int codigo, string modulo, string tela)
        {
            this.Codigo = codigo;
            this.Modulo = modulo;
            this.Tela = tela;
        }
    }
}
