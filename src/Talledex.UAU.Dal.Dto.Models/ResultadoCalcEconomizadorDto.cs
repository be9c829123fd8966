/*
 * Six int counters with value equality. Equals(object) casts to the interface and hands off to the
 * typed Equals, and GetHashCode chains the same six counters through HashCode.Start. Equal
 * instances therefore hash alike, which dictionary and set lookups rely on.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Totals for the bank-slip cost calculation. All six counters decide equality.
    /// </summary>
    public class ResultadoCalcEconomizadorDto : IEquatable<IResultadoCalcEconomizadorDto>, IResultadoCalcEconomizadorDto
    {
        public int TBolEmitidos { get; set; }
        public int TBolPagos { get; set; }
        public int TBolComMnt { get; set; }
        public int TValorTarifa { get; set; }
        public int TBolCancelados { get; set; }
        public int TBolComInst { get; set; }

        public override int GetHashCode()
        {
            // Uses the same six properties as the typed Equals. Changing one list without the
            // other breaks the rule that equal objects share a hash.
            var hash = HashCode.Start
                .Hash(TBolEmitidos)
                .Hash(TBolPagos)
                .Hash(TBolComMnt)
                .Hash(TValorTarifa)
                .Hash(TBolCancelados)
                .Hash(TBolComInst);

            return hash;
        }

        public override bool Equals(object obj)
        {
            // Any type that implements the interface can compare equal, not only this class, as
            // long as the six counters agree.
            return this.Equals(obj as IResultadoCalcEconomizadorDto);
        }

        public bool Equals(IResultadoCalcEconomizadorDto other)
        {
            if (other == null)
            {
                return false;
            }

            // Instances whose six counters all match count as equal. Other types and null give
            // false.
            return TBolEmitidos == other.TBolEmitidos
                && TBolPagos == other.TBolPagos
                && TBolComMnt == other.TBolComMnt
                && TValorTarifa == other.TValorTarifa
                && TBolCancelados == other.TBolCancelados
                && TBolComInst == other.TBolComInst;
        }

        /// <summary>
        /// Explicit IDataBase member that returns the runtime type, so a subclass reports its own
        /// type.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
