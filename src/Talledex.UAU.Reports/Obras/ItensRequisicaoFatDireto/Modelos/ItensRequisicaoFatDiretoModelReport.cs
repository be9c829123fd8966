/*
 * Report model that only carries a collection of detail rows, which the constructor creates empty.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Obras.ItensRequisicaoFatDireto.Modelos
{
    class ItensRequisicaoFatDiretoModelReport
    {
        public ItensRequisicaoFatDiretoModelReport()
        {
            // A List backs the ICollection, so rows can be added right away. The public setter can
            // still replace it, even with null.
            ItensRequisicaoFatDireto = new List<ItensRequisicaoFatDiretoDetailModelReport>();
        }

        public ICollection<ItensRequisicaoFatDiretoDetailModelReport> ItensRequisicaoFatDireto { get; set; }

    }
}
