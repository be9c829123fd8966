/*
 * Maps table ParametroCobrancaObraTipoParc with a four-part explicit key, so one NumPcb_pot can
 * recur for different TipoParc, Empresa and Obra combinations; only the user and date columns lie
 * outside the key.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ParametroCobrancaObraTipoParc")]
    public interface IParametroCobrancaObraTipoParc : IDataBase
    {
        [ExplicitKey]
        string TipoParc_pot { get; set; }
        [ExplicitKey]
        short Empresa_pot { get; set; }
        [ExplicitKey]
        string Obra_pot { get; set; }
        [ExplicitKey]
        int NumPcb_pot { get; set; }
        string UsrCad_pot { get; set; }
        DateTime DataCad_pot { get; set; }
    }
}
