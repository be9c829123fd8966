namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Local de origem do processamento.
    /// </summary>
    public enum EnLocalOrigemProcessamento
    {
        /// <summary>
        /// Numbers are explicit, so renumbering changes the meaning of any stored integer.
        /// </summary>
        Recebida = 0,
        ProUAU = 1,
        GestaoPix = 2,
        WebHook = 3
    }
}
