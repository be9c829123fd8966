namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class Devedor
    {
        public string cpf { get; set; }
        public string nome { get; set; }
        public string cnpj { get; set; }

        /// <summary>
        /// Requires cpf (11) or cnpj (14) to be set and of full length, and nome at most 200;
        /// a null nome throws.
        /// </summary>
        public bool IsValido()
        {
            if (this.cpf?.Length != 11 && this.cnpj?.Length != 14)
                return false;

            if (this.nome.Length > 200)
                return false;

            return true;
        }

    }
}
