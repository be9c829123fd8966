/*
 * Describes the row of the ContratoSocial table as an interface of settable properties, each with
 * the _cs suffix, which are mapped through the Dapper TableAttribute.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity.C
{
    [TableAttribute("ContratoSocial")]
    public interface IContratoSocial
    {
        byte? Anexos_cs { get; set; }
        short Empresa_cs { get; set; }
        string Descricao_cs { get; set; }
        System.DateTime? DataRegistro_cs { get; set; }
        decimal ValTotalContrato_cs { get; set; }
        string UsrCad_cs { get; set; }
        System.DateTime DataCad_cs { get; set; }
        int AlteracaoContratual_cs { get; set; }

    }
}
