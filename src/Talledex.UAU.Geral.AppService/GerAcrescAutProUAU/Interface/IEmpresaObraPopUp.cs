namespace Talledex.UAU.Geral.AppService.GerAcrescAutProUAU.Interface
{
    /// <summary>A row of the company/site (and item) pick list.</summary>
    public interface IEmpresaObraPopUp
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
