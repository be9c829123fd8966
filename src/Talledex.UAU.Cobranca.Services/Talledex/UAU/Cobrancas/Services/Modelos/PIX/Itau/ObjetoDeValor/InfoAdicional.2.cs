/*
 * Pairs a name and value in the Cobrancas namespace that ItauPix imports; IsValido caps nome at 50
 * and valor at 200 characters, and a null field throws on Length.
 */
namespace Talledex.UAU.Cobrancas.Services.Modelos.PIX.Itau.ObjetoDeValor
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
