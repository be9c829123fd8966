namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    /// <summary>
    /// Payer data for a charge; the validity check expects one of the document numbers with its full length.
    /// </summary>
    public class Pagador
    {
        public string cpf { get; set; }
        public string nome { get; set; }
        public string cnpj { get; set; }

        public bool IsValido()
        {
            // Either cpf of exactly 11 or cnpj of exactly 14 is enough.
            if (this.cpf?.Length != 11 && this.cnpj?.Length != 14) return false;
            if (this.nome.Length > 200) return false;

            return true;
        }
    }
}
