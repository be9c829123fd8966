/*
 * Holds one monthly percentage of a project's curve with its audit fields, and gives it value
 * equality. Equals(object) narrows to the typed overload, which first rejects on a hash mismatch
 * and then compares fields. GetHashCode therefore has to cover every field that Equals checks.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class CurvaObraPercentualDto: IConstructionCurvePercentDto
    {
        public int Id { get; set; }
        public int Empresa { get; set; }
        public string Obra { get; set; }
        public DateTime Mes { get; set; }
        public decimal Percentual { get; set; }
        public DateTime DataCad { get; set; }
        public string UsrCad { get; set; }
        public int Fechamento { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IConstructionCurvePercentDto);
        }

        /// <summary>
        /// Null and non-IConstructionCurvePercentDto objects compare unequal. Otherwise the hashes
        /// are compared, and for CurvaObraPercentualDto instances every field is compared as well.
        /// </summary>
        public bool Equals(IConstructionCurvePercentDto other)
        {
            if (other is null)
                return false;
            // Unequal hashes end the check early; for two instances of this class this holds
            // because GetHashCode covers every field compared below.
            if (GetHashCode() != other.GetHashCode())
                return false;
            if (!(other is CurvaObraPercentualDto o))
                return true;
            return Id == o.Id
                && Empresa == o.Empresa
                && string.Equals(Obra, o.Obra)
                && Mes == o.Mes
                && Percentual == o.Percentual
                && DataCad == o.DataCad
                && string.Equals(UsrCad, o.UsrCad)
                && Fechamento == o.Fechamento;
        }
        /// <summary>
        /// Id, DataCad and UsrCad are hashed too, so two rows with the same project, month and
        /// percentage but different Id are unequal.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(Id)
                .Hash(Empresa)
                .Hash(Obra)
                .Hash(Mes)
                .Hash(Percentual)
                .Hash(DataCad)
                .Hash(UsrCad)
                .Hash(Fechamento)
                .GetHashCode();
        }
    }
}
