namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    /// <summary>
    /// Payer data for a charge; the validity check expects both document numbers present.
    /// </summary>
    public class Pagador
    {
        public string cpf { get; set; }
        public string nome { get; set; }
        public string cnpj { get; set; }

        public bool IsValido()
        {
            // Both cpf and cnpj must have exact lengths, 11 and 14, so a payer with only one of
            // them never passes; null throws.
            if (this.cpf.Length != 11) return false;
            if (this.cnpj.Length != 14) return false;
            if (this.nome.Length > 200) return false;

            return true;
        }
    }
}
