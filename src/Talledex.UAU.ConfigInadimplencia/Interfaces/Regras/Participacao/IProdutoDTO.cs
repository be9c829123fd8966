using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    /// <summary>
    /// Identifies one product by number, description and unit.
    /// </summary>
    public interface IProdutoDTO
    {
        int NumProd_psc { get; set; }
        string Descricao_psc { get; set; }
        string Unidade_psc { get; set; }
    }
}
