namespace Talledex.UAU.Cobrancas.Services.Dominios
{
    /// <summary>
    /// Classe de validação das informações antes de montar dado para envio ao intermediario.
    /// </summary>
    public class MensagemValidacao
    {
        /// <summary>
        /// Status, title and text of one validation outcome.
        /// </summary>
        public string Status { get; set; }

        public string Titulo { get; set; }

        public string Menssagem { get; set; }
    }
}
