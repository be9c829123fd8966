/*
 * Declares installment keys, a decimal ValorTaxaBol_prc and an int UltTaxaBol without extending
 * IDataBase; IParcelaEmAtrasoDTO holds ValorTaxaBol_prc as double.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasTaxaBoletoSemVinculoDto
    {
        short Empresa_prc { get; set; }
        string Obra_Prc { get; set; }
        int NumVend_prc { get; set; }
        string Tipo_Prc { get; set; }
        decimal ValorTaxaBol_prc { get; set; }
        int NumParcGer_Prc { get; set; }
        int NumParc_Prc { get; set; }
        int UltTaxaBol { get; set; }
    }
}
