/*
 * Plain result holder with two strings and a Sucesso flag that starts out false.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline
{
    public class TemplateRetorno
    {
        public string UrlRedirecionamento { get; set; }
        public string IDTemplate { get; set; }
        public bool Sucesso { get; set; }
    }
}
