/*
 * Plain data holder implementing IEmpresaObraPopUp; the popup mappings in
 * ConfigGerAutAcrescimoService fill only the code string, company, company description and
 * description, leaving the other properties at their defaults.
 */
using Talledex.UAU.Geral.AppService.GerAcrescAutProUAU.Interface;

namespace Talledex.UAU.Geral.AppService.GerAcrescAutProUAU.Modelos
{
    internal class EmpresaObraPopUp : IEmpresaObraPopUp
    {
        public string Codigo_str { get; set; }
        public int Codigo_int { get; set; }
        public int Empresa { get; set; }
        public string DescEmpresa { get; set; }
        public string Descricao { get; set; }
        public int Produto { get; set; }
        public int Contrato { get; set; }
        public string ItemIns { get; set; }
        public string Servico { get; set; }
    }
}
