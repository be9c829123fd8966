namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    /// <summary>
    /// Receiver of a charge as the bank returns it.
    /// </summary>
    public class Recebedor
    {
        public string cnpj { get; set; }
        public string nome { get; set; }
    }
}
