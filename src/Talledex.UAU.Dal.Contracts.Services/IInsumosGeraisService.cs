/*
 * Declares lookups for general inputs: all inputs for a user, one input by code, its type as an
 * int within a work and company, and its data in a work for a given month.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IInsumosGeraisService
    {
        IEnumerable<IInsumosGeral> BuscarInsumosGeral(string usuarioLogado);
        IInsumosGeral BuscarInsumoGeral(string codIns_iph);

        int BuscarTipoInsumo(string codIns_iph, string obra, int numEmp);

        IInsumosGeral BuscarInsumoNaObra(string codInsumo, int empresa, string obra, DateTime mesInsumo);
    }
}
