/*
 * Declares the row shape for the VendaCarteiraFIDC table named in its TableAttribute, extending
 * IDataBase. Id_vcf is its only property marked with KeyAttribute, and Idvc_vcf is a separate
 * integer.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaCarteiraFIDC")]
    public interface IVendaCarteiraFIDC : IDataBase
    {
        [KeyAttribute]
        int Id_vcf { get; set; }
        /// <summary>
        /// Idvc_vcf matches Idvc_vco, idvc_vcp, Idvc_vcproc, Idvc_vcr and IdVc_vcv in role, but
        /// their letter case differs. C# names are case-sensitive, so each must be written exactly
        /// as declared.
        /// </summary>
        int Idvc_vcf { get; set; }
        string CodOriginador_vcf { get; set; }
        string DescOriginador_vcf { get; set; }
        string InstCustodiante_vcf { get; set; }
        string NomeCustodiante_vcf { get; set; }
        /// <summary>
        /// TaxaSpread_vcf and PercentualJuros_vcf are double rather than decimal, so they carry
        /// binary floating-point rounding.
        /// </summary>
        double TaxaSpread_vcf { get; set; }
        short CaracteristicasEsp_vcf { get; set; }
        short ModalidadeOp_vcf { get; set; }
        short ModalidadeOpSub_vcf { get; set; }
        short NaturezaOp_vcf { get; set; }
        short OrigemRecurso_vcf { get; set; }
        short OrigemRecursoSub_vcf { get; set; }
        string ClasseRisco_vcf { get; set; }
        short TipoJuros_vcf { get; set; }
        double PercentualJuros_vcf { get; set; }
    }
}
