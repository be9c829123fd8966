namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    /// <summary>
    /// Debtor of a charge: cpf for a person or cnpj for a company, and the name.
    /// </summary>
    public class Devedor
    {
        public string cpf { get; set; }
        public string cnpj { get; set; }
        public string nome { get; set; }
    }
}
