/*
 * Declares a row shape that exposes the code both as text (Codigo_str) and as a number
 * (Codigo_int). Beside it sit the numeric Empresa, Produto and Contrato and the text ItemIns and
 * Servico.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVendaCarteiraPopUpDto : IDataBase
    {
        string Codigo_str { get; set; }
        int Codigo_int { get; set; }
        int Empresa { get; set; }
        string DescEmpresa { get; set; }
        string Descricao { get; set; }
        int Produto { get; set; }
        int Contrato { get; set; }
        string ItemIns { get; set; }
        string Servico { get; set; }
    }
}
