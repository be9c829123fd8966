/*
 * Mirrors the Sicoob boleto payload as one flat set of properties plus nested payer, final
 * beneficiary and credit split objects. Dates are strings, amounts are doubles, and identifiers
 * mix int and long. The namespace segment is lowercase "interfaces", which C# treats as distinct
 * from "Interfaces".
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOBoletoSicoobDigital
    {
        int numeroCliente { get; set; }
        int codigoModalidade { get; set; }
        int numeroContaCorrente { get; set; }
        string codigoEspecieDocumento { get; set; }
        string dataEmissao { get; set; }
        long nossoNumero { get; set; }
        string seuNumero { get; set; }
        string identificacaoBoletoEmpresa { get; set; }
        int identificacaoEmissaoBoleto { get; set; }
        int identificacaoDistribuicaoBoleto { get; set; }
        double valor { get; set; }
        string dataVencimento { get; set; }
        string dataLimitePagamento { get; set; }
        double valorAbatimento { get; set; }
        /// <summary>
        /// tipoDesconto is long while tipoMulta and tipoJurosMora are int, so implementers must
        /// match each declared type exactly.
        /// </summary>
        long tipoDesconto { get; set; }
        string dataPrimeiroDesconto { get; set; }
        double valorPrimeiroDesconto { get; set; }
        string dataSegundoDesconto { get; set; }
        double valorSegundoDesconto { get; set; }
        string dataTerceiroDesconto { get; set; }
        double valorTerceiroDesconto { get; set; }
        int tipoMulta { get; set; }
        string dataMulta { get; set; }
        double valorMulta { get; set; }
        int tipoJurosMora { get; set; }
        string dataJurosMora { get; set; }
        double valorJurosMora { get; set; }
        long numeroParcela { get; set; }
        bool aceite { get; set; }
        /// <summary>
        /// These four are int?, so null stays distinct from 0. They are plain integers rather than
        /// EnCodigoNegativacao or EnCodigoProtesto, so the type accepts any value.
        /// </summary>
        int? codigoNegativacao { get; set; }
        int? numeroDiasNegativacao { get; set; }
        int? codigoProtesto { get; set; }
        int? numeroDiasProtesto { get; set; }
        bool gerarPdf { get; set; }
        int codigoCadastrarPIX { get; set; }
        long numeroContratoCobranca { get; set; }
        List<string> mensagensInstrucao { get; set; }
        IPagadorSicoobDigital pagador { get; set; }
        IBeneficiarioFinalSicoobDigital beneficiarioFinal { get; set; }
        /// <summary>
        /// Each boleto holds a single rateioCreditos object, not a list.
        /// </summary>
        IRateioCreditosSicoobDigital rateioCreditos { get; set; }
    }
}
