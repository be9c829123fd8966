/*
 * Collects one company's boleto cost analysis for a period. It holds the tariff for each
 * operation, identifies the company, its economic group and the bank analysed, and keeps a count
 * and a cost for each boleto outcome plus a total for the period.
 */
using Talledex.UAU.ContratosVendas.Interfaces.Economizador;

namespace Talledex.UAU.ContratosVendas.Models.Economizador
{
    public class EnvioResultadoEconomizadorDTO : IEnvioResultadoEconomizadorDTO
    {
        /// <summary>
        /// Tariffs and costs are single-precision floats, so each amount keeps only about seven
        /// significant digits.
        /// </summary>
        public float TarifaRegistroBoletos { get; set; }
        public float TarifaLiquidaçãoBoletos { get; set; }
        public float TarifaCancelamentoBoletos { get; set; }
        public float TarifaInstruçõesBoletos { get; set; }
        public float TarifaManutençãoBoletos { get; set; }

        public string Periodo { get; set; }
        public string NomeEmpresa { get; set; }
        public string CNPJ { get; set; }
        public string GrupoEconomico { get; set; }
        public string CNPJGrupoEconomico { get; set; }
        public string BancoAnalise { get; set; }

        public int QtdeBoletosRegistrados { get; set; }
        public float CustoBoletosRegistrados { get; set; }
        public int QtdeBoletosLiquidados { get; set; }
        public float CustoBoletosLiquidados { get; set; }
        public int QtdeBoletosCancelados { get; set; }
        public float CustoBoletosCancelados { get; set; }
        public int QtdeBoletosInstrução { get; set; }
        public float CustoBoletosInstrução { get; set; }
        public int QtdeBoletosVencidos { get; set; }
        public float CustoBoletosVencidos { get; set; }
        /// <summary>
        /// Nothing in this class derives the total from the other costs; it holds whatever value is
        /// assigned.
        /// </summary>
        public float CustoTotalPeriodo { get; set; }
    }
}
