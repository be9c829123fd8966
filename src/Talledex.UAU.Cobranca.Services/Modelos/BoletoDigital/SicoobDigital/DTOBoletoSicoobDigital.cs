using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    /// <summary>
    /// Slip sent to the Sicoob collection API.
    /// </summary>
    public class DTOBoletoSicoobDigital : IDTOBoletoSicoobDigital
    {
        public int numeroCliente { get; set; }
        public int codigoModalidade { get; set; }
        public int numeroContaCorrente { get; set; }
        public string codigoEspecieDocumento { get; set; }
        public string dataEmissao { get; set; }
        public long nossoNumero { get; set; }
        public string seuNumero { get; set; }
        public string identificacaoBoletoEmpresa { get; set; }
        public int identificacaoEmissaoBoleto { get; set; }
        public int identificacaoDistribuicaoBoleto { get; set; }
        public double valor { get; set; }
        public string dataVencimento { get; set; }
        public string dataLimitePagamento { get; set; }
        public double valorAbatimento { get; set; }
        public long tipoDesconto { get; set; }
        public string dataPrimeiroDesconto { get; set; }
        public double valorPrimeiroDesconto { get; set; }
        public string dataSegundoDesconto { get; set; }
        public double valorSegundoDesconto { get; set; }
        public string dataTerceiroDesconto { get; set; }
        public double valorTerceiroDesconto { get; set; }
        public int tipoMulta { get; set; }
        public string dataMulta { get; set; }
        public double valorMulta { get; set; }
        public int tipoJurosMora { get; set; }
        public string dataJurosMora { get; set; }
        public double valorJurosMora { get; set; }
        public long numeroParcela { get; set; }
        public bool aceite { get; set; }
        public int? codigoNegativacao { get; set; }
        public int? numeroDiasNegativacao { get; set; }
        public int? codigoProtesto { get; set; }
        public int? numeroDiasProtesto { get; set; }
        public bool gerarPdf { get; set; }
        public int codigoCadastrarPIX { get; set; }
        public long numeroContratoCobranca { get; set; }
        public List<string> mensagensInstrucao { get; set; }
        public IPagadorSicoobDigital pagador { get; set; }
        public IBeneficiarioFinalSicoobDigital beneficiarioFinal { get; set; }
        public IRateioCreditosSicoobDigital rateioCreditos { get; set; }

        public class DTOPagadorSicoobDigital : IPagadorSicoobDigital
        {
            public string numeroCpfCnpj { get; set; }
            public string nome { get; set; }
            public string endereco { get; set; }
            public string bairro { get; set; }
            public string cidade { get; set; }
            public string cep { get; set; }
            public string uf { get; set; }
            public string email { get; set; }
        }
    }
}
