using System;

namespace Talledex.UAU.Geral.AppService.GerAcrescAutProUAU.Interface
{
    /// <summary>A standard accounting history: code, description, type and who registered it.</summary>
    public interface IHistoricoPadraoModel
    {
        string Codigo_cger { get; set; }
        string Desc_cger { get; set; }
        byte? Anexos_Cger { get; set; }
        string UsrCad_cger { get; set; }
        DateTime DataCad_cger { get; set; }
        byte Tipo_cger { get; set; }
    }
}
