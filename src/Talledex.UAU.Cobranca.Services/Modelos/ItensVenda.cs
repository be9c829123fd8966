/*
 * Carries two nullable strings, Unidade and Empreendimento, with no behaviour.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class ItensVenda
    {
        public string? Unidade { get; set; }
        public string? Empreendimento { get; set; }
    }
}
