/*
 * Report that prints a PIX payment prompt beside a QR code picture box. Carregar sets the company
 * code to zero and then starts the report.
 */
using Talledex.UAU.Reports.Core.BaseReports;
using System.Collections.Generic;
namespace Talledex.UAU.Reports.Vendas.Cobranca
{
    public partial class QRCodeReport : UAUReportsQuery
    {
        public QRCodeReport()
        {
            InitializeComponent();
        }

        public override void Carregar(Dictionary<string, object> parametros)
        {            
            base.CodigoEmpresa = 0;
            base.StartReport();
        }

        public override string TituloReport => "Titulo do QRCodeReport";
    }
}
