/*
 * Declares one byte setting and two bool settings; the byte can hold more than two states, unlike
 * the bools.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IConfigRetornoCobrancaDto
    {
        byte GerarAcrescimoOuControle { get; set; }
        bool ValidarAlcadaAutomaticamente { get; set; }
        bool CancelarRecebimentoDescontoMaiorQueAlcada { get; set; }
    }
}
