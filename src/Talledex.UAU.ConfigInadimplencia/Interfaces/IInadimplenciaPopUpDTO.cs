/*
 * Carries one selectable entry with its own id, company id, operator id, description and an
 * Exclusivo flag. IInadimplenciaProxy returns lists of this type.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface IInadimplenciaPopUpDTO
    {
        int Id { get; set; }
        int IdEmpresa { get; set; }
        string Descricao { get; set; }
        bool Exclusivo { get; set; }
        int IdOperador { get; set; }
    }
}
