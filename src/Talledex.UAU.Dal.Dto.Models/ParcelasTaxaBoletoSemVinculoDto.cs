/*
 * Plain property bag for an instalment's keys, the decimal ValorTaxaBol_prc and UltTaxaBol. It
 * overrides neither Equals nor GetHashCode, so two instances with identical values are unequal
 * unless they are the same object.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ParcelasTaxaBoletoSemVinculoDto : IParcelasTaxaBoletoSemVinculoDto
    {
        public short Empresa_prc { get; set; }
        public string Obra_Prc { get; set; }
        public int NumVend_prc { get; set; }
        public string Tipo_Prc { get; set; }
        public decimal ValorTaxaBol_prc { get; set; }
        public int NumParcGer_Prc { get; set; }
        public int NumParc_Prc { get; set; }
        public int UltTaxaBol { get; set; }
    }
}
