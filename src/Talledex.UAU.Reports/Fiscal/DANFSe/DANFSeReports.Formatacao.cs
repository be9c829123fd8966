/*
 * Print-time handlers that rewrite a label's text just before it is drawn. Both treat text made
 * only of slashes and spaces as empty and print "-". The percent handler otherwise appends " %" to
 * the trimmed text.
 */
using DevExpress.XtraReports.UI;
using System;

using System.Drawing.Printing;

using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Fiscal.DANFSe.Models;

namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    public partial class DANFSeReports : UAUReportsObject
    {
        private void ValPercent_BeforePrint(object sender, PrintEventArgs e)
        {
            XRLabel label = (XRLabel)sender;
            string text = label.Text ?? string.Empty;

            // Dropping slashes and spaces makes joined values such as " / " count as empty.
            string limpo = text.Replace("/", string.Empty)
                               .Replace(" ", string.Empty)
                               .Trim();

            // A lone "-" stays "-" so a dash placeholder never prints as "- %".
            if (string.IsNullOrEmpty(limpo) || limpo == "-")
            {
                label.Text = "-";
                return;
            }

            // Example: "2,50" becomes "2,50 %".
            label.Text = text.Trim() + " %";
        }

      
        private void ValSlashCombo_BeforePrint(object sender, PrintEventArgs e)
        {
            var label = (XRLabel)sender;

           
            string text = label.Text ?? string.Empty;

            string limpo = text.Replace("/", string.Empty)
                               .Replace(" ", string.Empty)
                               .Trim();

            // Unlike the percent handler, non-empty text is kept exactly as it is, slashes
            // included.
            if (string.IsNullOrEmpty(limpo))
            {
                label.Text = "-";
            }
        }

        private class DadosNFSe
        {
            public int StatusNf;
            public int NumNfSub;
            public string Xml = string.Empty;
        }
    }
}
