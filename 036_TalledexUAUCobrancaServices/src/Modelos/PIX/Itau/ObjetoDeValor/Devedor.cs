namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class Devedor
    {
        public string cpf { get; set; }
        public string nome { get; set; }
        public string cnpj { get; set; }

        /// <summary>
        /// Requires both cpf (11) and cnpj (14) to be set and of full length, and nome at most 200;
        /// a null field throws.
        /// </summary>
        public bool IsValido()
        {
            if (this.cpf.Length != 11)
                return false;

            if (this.cnpj.Length != 14)
                return false;

            if (this.nome.Length > 200)
                return false;

            return true;
        }

    }
}
