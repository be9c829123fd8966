namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// Company offered for the HCM company/branch mapping: code and description.
    /// </summary>
    public interface IEmpresasFilialModel
    {
        int Codigo_emp { get; set; }
        string Desc_emp { get; set; }
    }
}
