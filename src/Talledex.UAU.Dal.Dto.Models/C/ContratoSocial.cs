/*
 * Plain property bag for one company record with no logic; unset members default to null, zero or
 * DateTime.MinValue, and only Anexos_cs and DataRegistro_cs can stay null among the value types.
 */
using Talledex.UAU.Dal.Interfaces.Entity.C;
using System;

namespace Talledex.UAU.Dal.Dto.Models.C
{
    public class ContratoSocial : IContratoSocial
    {
        public byte? Anexos_cs { get; set; }
        public short Empresa_cs { get; set; }
        public string Descricao_cs { get; set; }
        public DateTime? DataRegistro_cs { get; set; }
        public decimal ValTotalContrato_cs { get; set; }
        public string UsrCad_cs { get; set; }
        public DateTime DataCad_cs { get; set; }
        public int AlteracaoContratual_cs { get; set; }
    }
}
