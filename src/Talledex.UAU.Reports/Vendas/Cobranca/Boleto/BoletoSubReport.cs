/*
 * Takes boleto data from the caller's parameters, makes room for a QR code when any boleto has
 * one, then passes the data to StartReport.
 */
using System.Collections.Generic;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Vendas.Cobranca.Boleto.Modelos;

namespace Talledex.UAU.Reports.Vendas.Cobranca.Boleto {
    public partial class BoletoSubReport : UAUReportsObject {

        /// <summary>
        /// Construtor do relatório detalhe. Este vai ser chamado pelo relatório pai.
        /// </summary>
        public BoletoSubReport() {
            InitializeComponent();
        }
        public override void Carregar(Dictionary<string, object> parametros) {

            BoletoModelReport listaDeBoletos = new BoletoModelReport();

            // The "DadosBoleto" key must hold a BoletoModelReport, or the lookup or cast throws.
            listaDeBoletos = (BoletoModelReport)parametros["DadosBoleto"];

            GerarQrCode(listaDeBoletos);

            StartReport(listaDeBoletos);

        }

        private void GerarQrCode(BoletoModelReport listaDeBoletos) {
            foreach (BoletoDetailModelReport boleto in listaDeBoletos.Boleto) {
                if (boleto.qrCode_Obra != null) {
                    // These controls are shared by every boleto, so one QR code changes the layout
                    // for all of them. The new width of 414.83 ends where the QR picture box
                    // starts, and 414.83 + 117.79 reaches the old 532.62 edge.
                    labelTitleInstrucoes.WidthF = 414.83F;
                    labelInstrucoes.WidthF = 414.83F;
                    imagemQrCode.Visible = true;
                }
            }
        }

        public override string TituloReport => "BoletoSubReport";
    }
}
