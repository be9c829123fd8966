/*
 * Two-field company record filled by GissOnlineService.CarregaEmpresas.
 */
namespace Talledex.UAU.NotasFiscais.AppServices.GissOnline.Interfaces
{
    public interface IEmpresasGissOnlineModel
    {
        int Codigo_emp { get; set; }
        string Desc_emp { get; set; }

    }
}
