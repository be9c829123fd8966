/*
 * Declares the columns of the VendasSeguro table and extends IDataBase. Four members carry Key, so
 * a row is identified by Empresa, Obra, NumVend and Tipo together.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendasSeguro")]
    public interface IVendasSeguro : IDataBase
    {
        [Key]
        short Empresa_vseg { get; set; }
        [Key]
        string Obra_vseg { get; set; }
        [Key]
        int NumVend_vseg { get; set; }
        [Key]
        byte Tipo_vseg { get; set; }
        bool PorTaxa_vseg { get; set; }
        decimal Valor_vseg { get; set; }
        string UsrCad_vseg { get; set; }
        System.DateTime DataCad_vseg { get; set; }
        string Cap_vseg { get; set; }
    }
}
