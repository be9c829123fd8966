using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital;
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor
{
    /// <summary>
    /// Sicoob issuance response, wrapped under "resultado" by its envelope type. Every DateTime
    /// here is non-nullable, so an absent date, such as a discount date, arrives as
    /// DateTime.MinValue rather than null. Check for that before showing or comparing it. Amounts
    /// are doubles, so compare them with a tolerance. Check GerarPdf before relying on PdfBoleto.
    /// linhaDigitavel and codigoBarras use camelCase while the rest use PascalCase. Newtonsoft.Json
    /// matches names case-insensitively on read, so both forms deserialize.
    /// </summary>
    public class RespostaSicoobDigitalEmissaoCobranca
    {
        /// <summary>
        /// Número da cooperativa/conta corrente atribuído ao beneficiário pela Sicoob Confederação
        /// </summary>
        [Display(Name = "Número da Cliente")]
        public int NumeroCliente { get; set; }

        /// <summary>
        /// modalidade da cobrança
        /// </summary>
        public int CodigoModalidade { get; set; }

        /// <summary>
        /// Número da Conta
        /// </summary>
        [Display(Name = "Numero da Conta Corrente")]
        public int NumeroContaCorrente { get; set; }

        /// <summary>
        /// Espécie do documento
        /// </summary>
        [Display(Name = "Código Especie Documento")]
        public string CodigoEspecieDocumento { get; set; }

        /// <summary>
        /// Data em que o boleto deve ser emitido
        /// </summary>
        [Display(Name = "Data Emissão")]
        public DateTime DataEmissao { get; set; }

        /// <summary>
        /// Nosso número
        /// </summary>
        [Display(Name = "Nosso Número")]
        public long NossoNumero { get; set; }

        /// <summary>
        /// Número de controle dentro da empresa
        /// </summary>
        [Display(Name = "Seu Número")]
        public string SeuNumero { get; set; }

        /// <summary>
        /// Identificação do boleto na empresa
        /// </summary>
        [Display(Name = "Identificação Boleto Empresa")]
        public string IdentificacaoBoletoEmpresa { get; set; }

        /// <summary>
        /// Especifica a identificação da emissão do boleto.
        /// [1[ Cooperativa
        /// [2] Cliente
        /// </summary>
        [Display(Name = "Identificação Emissão Boleto")]
        public int IdentificacaoEmissaoBoleto { get; set; }

        /// <summary>
        /// Especifica a identificação da distribuição do boleto
        /// [1] Agência
        /// [2] Cliente (Via Correios, por exemplo)
        /// </summary>
        [Display(Name = "Identificação Distribuição Boleto")]
        public int IdentificacaoDistribuicaoBoleto { get; set; }

        /// <summary>
        /// Valor do documento.
        /// </summary>
        public double Valor { get; set; }

        /// <summary>
        /// Data que o boleto deve ser pago
        /// </summary>
        [Display(Name = "Data Vencimento")]
        public DateTime DataVencimento { get; set; }

        /// <summary>
        /// Data limite para o pagamento do boleto.
        /// </summary>
        [Display(Name = "Data Limite Pagamento")]
        public DateTime DataLimitePagamento { get; set; }

        /// <summary>
        /// Valor do abatimento
        /// </summary>
        [Display(Name = "Valor Abatimento")]
        public double ValorAbatimento { get; set; }

        /// <summary>
        /// Tipo de Desconto
        /// </summary>
        [Display(Name = "Tipo Desconto")]
        public long TipoDesconto { get; set; }

        /// <summary>
        /// Data do primeiro desconto
        /// </summary>
        [Display(Name = "Data Primeiro Desconto")]
        public DateTime DataPrimeiroDesconto { get; set; }

        /// <summary>
        /// Valor do primeiro desconto
        /// </summary>
        [Display(Name = "Valor Primeiro Desconto")]
        public double ValorPrimeiroDesconto { get; set; }

        /// <summary>
        /// Data do segundo desconto
        /// </summary>
        [Display(Name = "Data Segundo Desconto")]
        public DateTime DataSegundoDesconto { get; set; }

        /// <summary>
        /// Valor do segundo desconto
        /// </summary>
        [Display(Name = "Valor Segundo Desconto")]
        public double ValorSegundoDesconto { get; set; }

        /// <summary>
        /// Data do terceiro desconto
        /// </summary>
        [Display(Name = "Data Terceiro Desconto")]
        public DateTime DataTerceiroDesconto { get; set; }

        /// <summary>
        /// Valor do terceiro desconto
        /// </summary>
        [Display(Name = "Valor Terceiro Desconto")]
        public double ValorTerceiroDesconto { get; set; }

        /// <summary>
        /// Tipo da multa
        /// </summary>
        [Display(Name = "Tipo Multa")]
        public int TipoMulta { get; set; }

        /// <summary>
        /// Data da multa
        /// </summary>
        [Display(Name = "Data Multa")]
        public DateTime DataMulta { get; set; }

        /// <summary>
        /// Valor da multa
        /// </summary>
        [Display(Name = "Valor Multa")]
        public double ValorMulta { get; set; }

        /// <summary>
        /// Tipo de juros mora
        /// </summary>
        [Display(Name = "Tipo Juros Mora")]
        public int TipoJurosMora { get; set; }

        /// <summary>
        /// Data dos juros mora
        /// </summary>
        [Display(Name = "Data Juros Mora")]
        public DateTime DataJurosMora { get; set; }

        /// <summary>
        /// Valor dos juros mora
        /// </summary>
        [Display(Name = "Valor Juros Mora")]
        public double ValorJurosMora { get; set; }

        /// <summary>
        /// Numero da parcel
        /// </summary>
        [Display(Name = "Número Parcela")]
        public long NumeroParcela { get; set; }

        /// <summary>
        /// Aceite
        /// </summary>
        [Display(Name = "Aceite")]
        public bool Aceite { get; set; }

        /// <summary>
        /// Codigo negativacao
        /// </summary>
        [Display(Name = "Código Negativação")]
        public int CodigoNegativacao { get; set; }

        /// <summary>
        /// NumeroDiasNegativacao
        /// </summary>
        [Display(Name = "Número Dias Negativação")]
        public int NumeroDiasNegativacao { get; set; }

        /// <summary>
        /// CodigoProtesto
        /// </summary>
        [Display(Name = "código Protesto")]
        public int CodigoProtesto { get; set; }

        /// <summary>
        /// NumeroDiasProtesto
        /// </summary>
        [Display(Name = "Número Dias Protesto")]
        public int NumeroDiasProtesto { get; set; }

        /// <summary>
        /// QuantidadeDiasFloat
        /// </summary>
        [Display(Name = "Quantidade Dias")]
        public int QuantidadeDiasFloat { get; set; }

        /// <summary>
        /// Informa se deseja que o pdf será gerado
        /// [false] Não Gerar
        /// [true] Gerar PDF boleto
        /// </summary>
        [Display(Name = "Gerar Pdf")]
        public bool GerarPdf { get; set; }

        /// <summary>
        /// PdfBoleto
        /// </summary>
        [Display(Name = "PDF Boleto")]
        public string PdfBoleto { get; set; }

        /// <summary>
        /// QrCode
        /// </summary>
        [Display(Name = "QR Code")]
        public string QrCode { get; set; }

        /// <summary>
        /// NumeroContratoCobranca
        /// </summary>
        [Display(Name = "Numero Contrato Cobrança")]
        public long NumeroContratoCobranca { get; set; }

        /// <summary>
        /// Motivo da rejeição do pix
        /// </summary>
        [Display(Name = "Descrição Rejeição Pix")]
        public string DescricaoRejeicaoPix { get; set; }

        /// <summary>
        /// Linha digitável do boleto
        /// </summary>
        public string linhaDigitavel { get; set; }

        /// <summary>
        /// Código de Barras
        /// </summary>
        public string codigoBarras { get; set; }

        /// <summary>
        /// Mensagens de instrução do boleto
        /// </summary>
        public List<string> MensagensInstrucao { get; set; }


    }
}
