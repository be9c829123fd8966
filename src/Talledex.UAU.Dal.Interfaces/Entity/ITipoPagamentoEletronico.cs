/*
 * Describes a TipoPagamentoEletronico row over IDataBase, keyed by a long Num_tpe, giving a bank
 * number, type code, description and bool active flag; it has no date fields.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("TipoPagamentoEletronico")]
    public interface ITipoPagamentoEletronico : IDataBase
    {
        [Key]
        long Num_tpe { get; set; }
        int NumBanco_tpe { get; set; }
        string CodTipo_tpe { get; set; }
        string DescricaoTipo_tpe { get; set; }
        bool AtInat_tpe { get; set; }
    }
}
