using System;

namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario.Modelos
{

    /// <summary>
    /// Classe de modelagem dos dados do banco retornados pela API de integração bancária.
    /// </summary>
    public class AppBancoSuporteNet
    {
        public int Cod_bcoint { get; set; }
        public string Dados_bcoint { get; set; }
        public int Codbco_bcoint { get; set; }
        public Int16 Ambiente_bcoint { get; set; }
        public DateTime DataCad_bcoint { get; set; }
        public DateTime? DataAlt_bcoint { get; set; }
        public string UsrCad_bcoint { get; set; }
        public string UsrAlt_bcoint { get; set; }
    }
}
