/*
 * Pairs a name with a value; the only constructor requires both, so entries are built as explicit
 * pairs.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    public class InfoAdicional
    {
        public string nome { get; set; }
        public string valor { get; set; }

        public InfoAdicional(string nome, string valor)
        {
            this.nome = nome;
            this.valor = valor;
        }

        /// <summary>
        /// Allows nome up to 50 and valor up to 200 characters, so a 51-character nome returns
        /// false; a null field throws on Length.
        /// </summary>
        public bool IsValido()
        {
            if (this.nome.Length > 50)
                return false;

            if (this.valor.Length > 200)
                return false;

            else return true;

        }
    }
}
