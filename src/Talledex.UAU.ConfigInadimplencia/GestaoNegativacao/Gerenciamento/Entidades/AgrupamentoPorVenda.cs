/*
 * Groups the IContasReceber rows of one sale in Items, keyed by Empresa_prc, Obra_Prc and
 * NumVend_prc.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Gerenciamento.Entidades
{
    public class AgrupamentoPorVenda
    {
        public short Empresa_prc { get; set; }
        public string Obra_Prc { get; set; }
        public int NumVend_prc { get; set; }
        public IEnumerable<IContasReceber> Items { get; set; }
    }
}
