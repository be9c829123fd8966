using System;

namespace ParcelasTempModels.Models.RelDemonstrativo
{
    /// <summary>
    /// Filters for the statement report of one sale.
    /// </summary>
    public class ConsultarParcelasRelDemonstrativoModel
    {
        public int LngEmpresa { get; set; }
        public string StrObra { get; set; }
        public int LngNumVenda { get; set; }
        /// <summary>
        /// The parcel types are passed as one string, so its format must match what the consumer
        /// expects.
        /// </summary>
        public string StrTiposParcela { get; set; }
        public bool BlnMostrarAPagar { get; set; }
        public bool BlnPrincJuros { get; set; }
        public bool BlnDescPorAdiantamento { get; set; }
        public bool BlnAntecipacao { get; set; }
        public bool BlnOcultaPrefCustas { get; set; }
        public DateTime DtDataCalculo { get; set; }
        public bool BlnDtDeposito { get; set; }
        public bool BlnOcultarPago { get; set; }
        public bool DesconsiderarParcelasVendaCarteira { get; set; }
    }
}
