using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander;
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    /// <summary>
    /// Cancellation body. Both ints serialize as 0 if left unset.
    /// </summary>
    public class DTOBaixaBoleto
    {
        /// <summary>
        /// Código da cooperativa/conta corrente atribuído ao beneficiário pela Sicoob Confederação
        /// </summary>
        public int numeroCliente { get; set; }

        /// <summary>
        /// Modalidade da cobrança
        /// </summary>
        public int codigoModalidade { get; set; }
    }

    /// <summary>
    /// Change request. Send prorrogacaoVencimento for a due-date change or valorNominal for an
    /// amount change. A null member is serialized as null.
    /// </summary>
    public class DtoManutencaoBoleto
    {
        /// <summary>
        /// Código da cooperativa/conta corrente atribuído ao beneficiário pela Sicoob Confederação
        /// </summary>
        public int numeroCliente { get; set; }

        /// <summary>
        /// Modalidade da cobrança
        /// </summary>
        public int codigoModalidade { get; set; }
        
        /// <summary>
        /// Prorrogação do vencimento
        /// </summary>
        public DTOVencimentoBoleto prorrogacaoVencimento { get; set; }

        /// <summary>
        /// Valor nominal
        /// </summary>
        public DTOValorBoleto valorNominal { get; set; }
    }

    /// <summary>
    /// A string, so it is sent exactly as formatted by the caller.
    /// </summary>
    public class DTOVencimentoBoleto
    {
        /// <summary>
        /// Data de vencimento que será alterada
        /// </summary>
        public string dataVencimento { get; set; }
    }

    /// <summary>
    /// A double, so the amount is subject to binary rounding.
    /// </summary>
    public class DTOValorBoleto
    {
        /// <summary>
        /// Valor nominal do título
        /// </summary>
        public double valor { get; set; }
    }
}
