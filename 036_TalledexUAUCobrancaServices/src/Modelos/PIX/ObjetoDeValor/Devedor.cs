namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    public class Devedor
    {
        public string cpf { get; set; }
        public string nome { get; set; }
        public string cnpj { get; set; }
        /// <summary>
        /// Needs cpf of exactly 11 and cnpj of exactly 14 together, and nome at most 200; null
        /// throws.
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
