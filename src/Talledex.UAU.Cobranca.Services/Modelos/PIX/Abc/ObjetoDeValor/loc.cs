namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    /// <summary>
    /// Payload location of a charge.
    /// </summary>
    public class loc
    {
        public string location { get; set; }
    }
}
