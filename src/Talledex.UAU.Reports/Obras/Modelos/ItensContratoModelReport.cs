/*
 * Groups contract item rows under one object; the constructor starts the collection as an empty
 * list, so it is not null until a caller replaces it.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Obras.Modelos
{
    class ItensContratoModelReport
    {
        public ItensContratoModelReport()
        {
            this.ItensContrato = new List<ItensContratoDetailModelReport>();
        }

        public ICollection<ItensContratoDetailModelReport> ItensContrato { get; set; }


    }
}
