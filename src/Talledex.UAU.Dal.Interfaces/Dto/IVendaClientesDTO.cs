/*
 * Declares a row linking Cliente_CVen to a sale, with a decimal share PorcTitular_Cven and the
 * byte flags Tipo_Cven, EmiteBoleto_CVen and Principal. It does not extend IDataBase.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVendaClientesDTO
    {
        int Cliente_CVen { get; set; }
        byte Tipo_Cven { get; set; }
        decimal PorcTitular_Cven { get; set; }
        string nome_pes { get; set; }
        byte EmiteBoleto_CVen { get; set; }
        int Cliente_ven { get; set; }
        byte Principal { get; set; }
    }
}
