namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.Economizador
{
    /// <summary>
    /// Summary of boleto costs for one company and bank over a period.
    /// </summary>
    public interface IResumoEconomizadorBoletoModel
    {
        string Empresa { get; set; }
        string CnpjEmp { get; set; }
        string NomeEmp { get; set; }
        string Banco { get; set; }

        /// <summary>
        /// Periodo is numeric; PeriodoDescricao is its display text.
        /// </summary>
        int Periodo { get; set; }
        string PeriodoDescricao { get; set; }
        /// <summary>
        /// Counts are held as strings, so any arithmetic with the float tariffs needs parsing
        /// first.
        /// </summary>
        string BoletosEmitidos { get; set; }
        string BoletosPagos { get; set; }
        string BoletosCancelados { get; set; }
        string BoletosComInstrucao { get; set; }
        string BoletosComMnt { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema
        /// </summary>
        float TarifaBoletosEmitidos { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema
        /// </summary>
        float TarifaBoletosPagos { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema
        /// </summary>
        float TarifaBoletosCancelados { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema
        /// </summary>
        float TarifaBoletosComInstrucao { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema
        /// </summary>
        float TarifaBoletosComMnt { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema * Quantidade
        /// </summary>
        string CustoBoletosEmitidos { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema * Quantidade
        /// </summary>
        string CustoBoletosPagos { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema * Quantidade
        /// </summary>
        string CustoBoletosCancelados { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema * Quantidade
        /// </summary>
        string CustoBoletosComInstrucao { get; set; }

        /// <summary>
        /// Valor da tarifa cadastrada no sistema * Quantidade
        /// </summary>
        string CustoBoletosComMnt { get; set; }

        /// <summary>
        /// String, like the per-kind costs it totals.
        /// </summary>
        string CustoTotalTarifasBoletos { get; set; }
    }
}
