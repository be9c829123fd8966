/*
 * Name-value pair with a length check.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class InfoAdicionais
    {
        /// <summary>
        /// The class has no parameterless constructor, so Newtonsoft builds it by matching JSON
        /// keys to these parameter names.
        /// </summary>
        public InfoAdicionais(string nome, string valor)
        {
            this.nome = nome;
            this.valor = valor;
        }
        public string nome { get; set; }
        public string valor { get; set; }
        /// <summary>
        /// Metódo que indica se o objeto está válido.
        /// </summary>
        public bool IsValido()
        {
            // The limits are inclusive: a 50-character nome passes and 51 fails, and valor allows
            // up to 200.
            if (this.nome.Length > 50) return false;
            if (this.valor.Length > 200) return false;
            return true;
        }
    }
}
