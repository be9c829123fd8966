/*
 * Result of a template request: redirect URL, template id, success flag.
 */
namespace Talledex.UAU.DocumentosDigitais.ClickSign
{
    public class TemplateRetorno
    {
        public string UrlRedirecionamento { get; set; }
        public string IDTemplate { get; set; }
        public bool Sucesso { get; set; }
    }
}
