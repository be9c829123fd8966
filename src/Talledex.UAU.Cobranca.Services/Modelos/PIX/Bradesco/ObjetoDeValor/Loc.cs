namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    /// <summary>
    /// Payload location of a charge.
    /// </summary>
    public class Loc
    {
        public string location { get; set; }
    }
}
