/*
 * Holds a code, a description and a decimal percentage as settable properties.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPendenciaReformaDto
    {
        string Codigo { get; set; }
        string Descricao { get; set; }
        decimal Porcentagem { get; set; }
    }
}
