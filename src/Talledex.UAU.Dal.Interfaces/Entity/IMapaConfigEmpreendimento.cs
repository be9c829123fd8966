/*
 * Declares a plain property contract with no table attribute, no key markers and no IDataBase
 * base, unlike most entities here, so nothing in the shown code ties it to a table name.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IMapaConfigEmpreendimento
    {
        /// <summary>
        /// Num_mce is a long, the same type as NumConfigEmp_mcee, NumConfigEmpreendimento_mcep and
        /// NumConfigEmpreendimento_mceqt in the neighbouring interfaces.
        /// </summary>
        long Num_mce { get; set; }
        string CnsCartorio_mce { get; set; }
        string NumMatriculaImob_mce { get; set; }
        int CodUso_mce { get; set; }
        int TipoImplantacao_mce { get; set; }
        int RegistroIncorporacao_mce { get; set; }
        string Averbacao_mce { get; set; }
        string AverbacaoRegistro_mce { get; set; }
        /// <summary>
        /// Only the two date properties are nullable; every int here always holds a number and
        /// cannot express absence.
        /// </summary>
        DateTime? DataRegistro_mce { get; set; }
        string UrlLocalizacao_mce { get; set; }
        string UrlSiteEmpreendimento_mce { get; set; }
        string DescEmpreendimento_mce { get; set; }
        int PatrimonioAfetacao_mce { get; set; }
        DateTime? DataConstPatAfetacao_mce { get; set; }
        int EmpresaPcb_mce { get; set; }
        int NumPcb_mce { get; set; }
        string Username_mce { get; set; }
        string Password_mce { get; set; }
        int Ambiente_mce { get; set; }
        int NumMapa_mce { get; set; }
        int TotalQuadraTorre_mce { get; set; }
        string DomicilioDifJustificativa_mce { get; set; }
    }
}
