/*
 * Flat record pairing an id with a company id, a description, an Exclusivo flag and a single
 * operator id.
 */
namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class InadimplenciaPopUpDTO:Talledex.UAU.ConfigInadimplencia.Interfaces.IInadimplenciaPopUpDTO
    {
        public int Id { get; set; }
        public int IdEmpresa { get; set; }
        public string Descricao { get; set; }
        public bool Exclusivo { get; set; }
        public int IdOperador { get; set; }
    }
}
