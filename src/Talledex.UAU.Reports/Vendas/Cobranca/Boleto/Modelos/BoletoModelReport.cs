/*
 * Holds the data for a boleto report as plain property bags: BoletoModelReport owns a collection
 * of BoletoDetailModelReport records, one per entry. Neither class computes or validates anything,
 * so callers must fill each record's text, numbers and images before the model is used.
 */
using System.Collections.Generic;
using System.Drawing;

namespace Talledex.UAU.Reports.Vendas.Cobranca.Boleto.Modelos
{
    class BoletoDetailModelReport
    {
        public string localPagamento { get; set; }
        public string vencimento { get; set; }
        /// <summary>
        /// Only numBanco and seuNumero are numeric; every other value, amounts and dates included,
        /// is stored as already formatted text, so any formatting must happen before assignment.
        /// </summary>
        public int numBanco { get; set; }
        public string numBancoDigito { get; set; }
        public string linhaDigitavel { get; set; }
        public string beneficiario { get; set; }
        public string agenciaCod { get; set; }
        public string dataDoc { get; set; }
        public string dataProc { get; set; }
        public string numDoc { get; set; }
        public string especieDoc { get; set; }
        public string aceite { get; set; }
        public string nossoNumero { get; set; }
        public long seuNumero { get; set; }
        public string usoBanco { get; set; }
        public string carteira { get; set; }
        public string especieMoeda { get; set; }
        public string qtdeMoeda { get; set; }
        public string instrucoes { get; set; }
        public string valor { get; set; }
        public string valorDoc { get; set; }
        public string desconto { get; set; }
        public string outrasDedAbat { get; set; }
        public string moraMultaJuros { get; set; }
        public string outrosAcresc { get; set; }
        public string valorCobrado { get; set; }
        public string pagador { get; set; }
        public string pagadorCarne { get; set; }
        public string cnpjCpfPag { get; set; }
        public string cnpjCpfBeneficiario { get; set; }
        public string cpfCnpjBeneficiario { get; set; }
        public string beneficiarioEndereco { get; set; }
        public string sacadorAval { get; set; }
        public string cnpjCpfAval { get; set; }
        public string codBaixa { get; set; }
        public string codigoBarras { get; set; }
        public string parcelaPlano { get; set; }

        /// <summary>
        /// Images are held by reference; nothing here creates or disposes them.
        /// </summary>
        public Bitmap logoBanco { get; set; }
        public Bitmap imagemObra { get; set; }
        public Bitmap qrCode_Obra { get; set; }
    }

    class BoletoModelReport
    {
        public BoletoModelReport()
        {
            // Starts empty so callers can add records without a null check, though the setter
            // below can still replace it, including with null.
            Boleto = new List<BoletoDetailModelReport>();
        }

        public ICollection<BoletoDetailModelReport> Boleto { get; set; }
    }
}
