using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Core.BaseReports;
using DevExpress.XtraPrinting;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;

namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    public partial class DANFSeReports : UAUReportsObject
    {
        /// <summary>
        /// Fixed grid: columns 202.7559 apart, values 10.2362 below headers; nothing grows.
        /// </summary>
        private void InitializeComponentPart8()
        {
            // valIbsValorApuradoEst
            this.valIbsValorApuradoEst.CanGrow = false;
            this.valIbsValorApuradoEst.CanShrink = false;
            this.valIbsValorApuradoEst.StylePriority.UseFont = false;
            this.valIbsValorApuradoEst.StylePriority.UseForeColor = false;
            this.valIbsValorApuradoEst.StylePriority.UseTextAlignment = false;
            this.valIbsValorApuradoEst.StylePriority.UseBorders = false;
            this.valIbsValorApuradoEst.StylePriority.UsePadding = false;
            this.valIbsValorApuradoEst.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsValorApuradoEst", "R$ {0}")});
            this.valIbsValorApuradoEst.NullValueText = "R$ -";

            this.xrlHdr_IbsValorTotalApurado.Name = "xrlHdr_IbsValorTotalApurado";
            this.xrlHdr_IbsValorTotalApurado.LocationFloat = new DevExpress.Utils.PointFloat(3.937f, 894.0945f);
            this.xrlHdr_IbsValorTotalApurado.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_IbsValorTotalApurado.Text = "Valor Total Apurado – IBS";
            this.xrlHdr_IbsValorTotalApurado.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsValorTotalApurado.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsValorTotalApurado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsValorTotalApurado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsValorTotalApurado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsValorTotalApurado.CanGrow = false;
            this.xrlHdr_IbsValorTotalApurado.CanShrink = false;
            this.xrlHdr_IbsValorTotalApurado.StylePriority.UseFont = false;
            this.xrlHdr_IbsValorTotalApurado.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsValorTotalApurado.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsValorTotalApurado.StylePriority.UseBorders = false;
            this.xrlHdr_IbsValorTotalApurado.StylePriority.UsePadding = false;

            this.valIbsValorTotalApurado.Name = "valIbsValorTotalApurado";
            this.valIbsValorTotalApurado.LocationFloat = new DevExpress.Utils.PointFloat(3.937f, 904.3307f);
            this.valIbsValorTotalApurado.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valIbsValorTotalApurado.Text = "";
            this.valIbsValorTotalApurado.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsValorTotalApurado.ForeColor = System.Drawing.Color.Black;
            this.valIbsValorTotalApurado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsValorTotalApurado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsValorTotalApurado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsValorTotalApurado.CanGrow = false;
            this.valIbsValorTotalApurado.CanShrink = false;
            this.valIbsValorTotalApurado.StylePriority.UseFont = false;
            this.valIbsValorTotalApurado.StylePriority.UseForeColor = false;
            this.valIbsValorTotalApurado.StylePriority.UseTextAlignment = false;
            this.valIbsValorTotalApurado.StylePriority.UseBorders = false;
            this.valIbsValorTotalApurado.StylePriority.UsePadding = false;
            this.valIbsValorTotalApurado.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsValorTotalApurado", "R$ {0}")});
            this.valIbsValorTotalApurado.NullValueText = "R$ -";

            this.xrlHdr_CbsAliquota.Name = "xrlHdr_CbsAliquota";
            this.xrlHdr_CbsAliquota.LocationFloat = new DevExpress.Utils.PointFloat(206.6929f, 894.0945f);
            this.xrlHdr_CbsAliquota.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_CbsAliquota.Text = "Alíquota - CBS";
            this.xrlHdr_CbsAliquota.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_CbsAliquota.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_CbsAliquota.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_CbsAliquota.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_CbsAliquota.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_CbsAliquota.CanGrow = false;
            this.xrlHdr_CbsAliquota.CanShrink = false;
            this.xrlHdr_CbsAliquota.StylePriority.UseFont = false;
            this.xrlHdr_CbsAliquota.StylePriority.UseForeColor = false;
            this.xrlHdr_CbsAliquota.StylePriority.UseTextAlignment = false;
            this.xrlHdr_CbsAliquota.StylePriority.UseBorders = false;
            this.xrlHdr_CbsAliquota.StylePriority.UsePadding = false;

            this.valCbsAliquota.Name = "valCbsAliquota";
            this.valCbsAliquota.LocationFloat = new DevExpress.Utils.PointFloat(206.6929f, 904.3307f);
            this.valCbsAliquota.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valCbsAliquota.Text = "";
            this.valCbsAliquota.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valCbsAliquota.ForeColor = System.Drawing.Color.Black;
            this.valCbsAliquota.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valCbsAliquota.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valCbsAliquota.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valCbsAliquota.CanGrow = false;
            this.valCbsAliquota.CanShrink = false;
            this.valCbsAliquota.StylePriority.UseFont = false;
            this.valCbsAliquota.StylePriority.UseForeColor = false;
            this.valCbsAliquota.StylePriority.UseTextAlignment = false;
            this.valCbsAliquota.StylePriority.UseBorders = false;
            this.valCbsAliquota.StylePriority.UsePadding = false;
            this.valCbsAliquota.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "CbsAliquota")});
            this.valCbsAliquota.NullValueText = "-";
            this.valCbsAliquota.BeforePrint += ValPercent_BeforePrint;

            this.xrlHdr_CbsAliqEfetiva.Name = "xrlHdr_CbsAliqEfetiva";
            this.xrlHdr_CbsAliqEfetiva.LocationFloat = new DevExpress.Utils.PointFloat(409.4488f, 894.0945f);
            this.xrlHdr_CbsAliqEfetiva.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_CbsAliqEfetiva.Text = "Alíquota Efetiva – CBS";
            this.xrlHdr_CbsAliqEfetiva.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_CbsAliqEfetiva.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_CbsAliqEfetiva.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_CbsAliqEfetiva.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_CbsAliqEfetiva.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_CbsAliqEfetiva.CanGrow = false;
            this.xrlHdr_CbsAliqEfetiva.CanShrink = false;
            this.xrlHdr_CbsAliqEfetiva.StylePriority.UseFont = false;
            this.xrlHdr_CbsAliqEfetiva.StylePriority.UseForeColor = false;
            this.xrlHdr_CbsAliqEfetiva.StylePriority.UseTextAlignment = false;
            this.xrlHdr_CbsAliqEfetiva.StylePriority.UseBorders = false;
            this.xrlHdr_CbsAliqEfetiva.StylePriority.UsePadding = false;

            this.valCbsAliqEfetiva.Name = "valCbsAliqEfetiva";
            this.valCbsAliqEfetiva.LocationFloat = new DevExpress.Utils.PointFloat(409.4488f, 904.3307f);
            this.valCbsAliqEfetiva.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valCbsAliqEfetiva.Text = "";
            this.valCbsAliqEfetiva.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valCbsAliqEfetiva.ForeColor = System.Drawing.Color.Black;
            this.valCbsAliqEfetiva.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valCbsAliqEfetiva.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valCbsAliqEfetiva.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valCbsAliqEfetiva.CanGrow = false;
            this.valCbsAliqEfetiva.CanShrink = false;
            this.valCbsAliqEfetiva.StylePriority.UseFont = false;
            this.valCbsAliqEfetiva.StylePriority.UseForeColor = false;
            this.valCbsAliqEfetiva.StylePriority.UseTextAlignment = false;
            this.valCbsAliqEfetiva.StylePriority.UseBorders = false;
            this.valCbsAliqEfetiva.StylePriority.UsePadding = false;
            this.valCbsAliqEfetiva.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "CbsAliqEfetiva")});
            this.valCbsAliqEfetiva.NullValueText = "-";
            this.valCbsAliqEfetiva.BeforePrint += ValPercent_BeforePrint;

            this.xrlHdr_CbsValorTotalApurado.Name = "xrlHdr_CbsValorTotalApurado";
            this.xrlHdr_CbsValorTotalApurado.LocationFloat = new DevExpress.Utils.PointFloat(612.2047f, 894.0945f);
            this.xrlHdr_CbsValorTotalApurado.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_CbsValorTotalApurado.Text = "Valor Total Apurado – CBS";
            this.xrlHdr_CbsValorTotalApurado.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_CbsValorTotalApurado.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_CbsValorTotalApurado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_CbsValorTotalApurado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_CbsValorTotalApurado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_CbsValorTotalApurado.CanGrow = false;
            this.xrlHdr_CbsValorTotalApurado.CanShrink = false;
            this.xrlHdr_CbsValorTotalApurado.StylePriority.UseFont = false;
            this.xrlHdr_CbsValorTotalApurado.StylePriority.UseForeColor = false;
            this.xrlHdr_CbsValorTotalApurado.StylePriority.UseTextAlignment = false;
            this.xrlHdr_CbsValorTotalApurado.StylePriority.UseBorders = false;
            this.xrlHdr_CbsValorTotalApurado.StylePriority.UsePadding = false;

            this.valCbsValorTotalApurado.Name = "valCbsValorTotalApurado";
            this.valCbsValorTotalApurado.LocationFloat = new DevExpress.Utils.PointFloat(612.2047f, 904.3307f);
            this.valCbsValorTotalApurado.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valCbsValorTotalApurado.Text = "";
            this.valCbsValorTotalApurado.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valCbsValorTotalApurado.ForeColor = System.Drawing.Color.Black;
            this.valCbsValorTotalApurado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valCbsValorTotalApurado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valCbsValorTotalApurado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valCbsValorTotalApurado.CanGrow = false;
            this.valCbsValorTotalApurado.CanShrink = false;
            this.valCbsValorTotalApurado.StylePriority.UseFont = false;
            this.valCbsValorTotalApurado.StylePriority.UseForeColor = false;
            this.valCbsValorTotalApurado.StylePriority.UseTextAlignment = false;
            this.valCbsValorTotalApurado.StylePriority.UseBorders = false;
            this.valCbsValorTotalApurado.StylePriority.UsePadding = false;
            this.valCbsValorTotalApurado.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "CbsValorTotalApurado", "R$ {0}")});
            this.valCbsValorTotalApurado.NullValueText = "R$ -";

            this.xrlBlocoValorTotal.Name = "xrlBlocoValorTotal";
            this.xrlBlocoValorTotal.LocationFloat = new DevExpress.Utils.PointFloat(0f, 924.0158f);
            this.xrlBlocoValorTotal.SizeF = new System.Drawing.SizeF(811.0236f, 62.9921f);
            this.xrlBlocoValorTotal.Text = "";
            this.xrlBlocoValorTotal.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoValorTotal.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoValorTotal.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoValorTotal.BorderWidth = 0.5F;
            this.xrlBlocoValorTotal.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoValorTotal.CanGrow = false;
            this.xrlBlocoValorTotal.CanShrink = false;
            this.xrlBlocoValorTotal.StylePriority.UseForeColor = false;
            this.xrlBlocoValorTotal.StylePriority.UseBorders = false;
            this.xrlBlocoValorTotal.StylePriority.UseBorderWidth = false;
            this.xrlBlocoValorTotal.StylePriority.UseBorderColor = false;
            this.xrlBlocoValorTotal.StylePriority.UseBackColor = false;

            this.xrlTitBlocoValorTotal.Name = "xrlTitBlocoValorTotal";
            this.xrlTitBlocoValorTotal.LocationFloat = new DevExpress.Utils.PointFloat(0f, 924.0158f);
            this.xrlTitBlocoValorTotal.SizeF = new System.Drawing.SizeF(202.7559f, 25.5906f);
            this.xrlTitBlocoValorTotal.Text = "VALOR TOTAL DA NFS-E";
            this.xrlTitBlocoValorTotal.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.xrlTitBlocoValorTotal.ForeColor = System.Drawing.Color.Black;
            this.xrlTitBlocoValorTotal.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(242)))), ((int)(((byte)(242)))));
            this.xrlTitBlocoValorTotal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrlTitBlocoValorTotal.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitBlocoValorTotal.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
            this.xrlTitBlocoValorTotal.CanGrow = false;
            this.xrlTitBlocoValorTotal.CanShrink = false;
            this.xrlTitBlocoValorTotal.StylePriority.UseFont = false;
            this.xrlTitBlocoValorTotal.StylePriority.UseForeColor = false;
            this.xrlTitBlocoValorTotal.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoValorTotal.StylePriority.UseBorders = false;
            this.xrlTitBlocoValorTotal.StylePriority.UseBackColor = false;
            this.xrlTitBlocoValorTotal.StylePriority.UsePadding = false;

            this.xrlHdr_TotValorServico.Name = "xrlHdr_TotValorServico";
            this.xrlHdr_TotValorServico.LocationFloat = new DevExpress.Utils.PointFloat(206.6929f, 925.5906f);
            this.xrlHdr_TotValorServico.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_TotValorServico.Text = "VALOR DA OPERAÇÃO / SERVIÇO";
            this.xrlHdr_TotValorServico.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotValorServico.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotValorServico.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotValorServico.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotValorServico.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotValorServico.CanGrow = false;
            this.xrlHdr_TotValorServico.CanShrink = false;
            this.xrlHdr_TotValorServico.StylePriority.UseFont = false;
            this.xrlHdr_TotValorServico.StylePriority.UseForeColor = false;
            this.xrlHdr_TotValorServico.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotValorServico.StylePriority.UseBorders = false;
            this.xrlHdr_TotValorServico.StylePriority.UsePadding = false;

            this.valTotValorServico.Name = "valTotValorServico";
            this.valTotValorServico.LocationFloat = new DevExpress.Utils.PointFloat(206.6929f, 935.8268f);
            this.valTotValorServico.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valTotValorServico.Text = "";
            this.valTotValorServico.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotValorServico.ForeColor = System.Drawing.Color.Black;
            this.valTotValorServico.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotValorServico.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotValorServico.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotValorServico.CanGrow = false;
            this.valTotValorServico.CanShrink = false;
            this.valTotValorServico.StylePriority.UseFont = false;
            this.valTotValorServico.StylePriority.UseForeColor = false;
            this.valTotValorServico.StylePriority.UseTextAlignment = false;
            this.valTotValorServico.StylePriority.UseBorders = false;
            this.valTotValorServico.StylePriority.UsePadding = false;
            this.valTotValorServico.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotValorServico", "R$ {0}")});
            this.valTotValorServico.NullValueText = "R$ -";

            this.xrlHdr_TotDescontoIncondicionado.Name = "xrlHdr_TotDescontoIncondicionado";
            this.xrlHdr_TotDescontoIncondicionado.LocationFloat = new DevExpress.Utils.PointFloat(409.4488f, 925.5906f);
            this.xrlHdr_TotDescontoIncondicionado.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_TotDescontoIncondicionado.Text = "Desconto Incondicionado";
            this.xrlHdr_TotDescontoIncondicionado.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotDescontoIncondicionado.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotDescontoIncondicionado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotDescontoIncondicionado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotDescontoIncondicionado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotDescontoIncondicionado.CanGrow = false;
            this.xrlHdr_TotDescontoIncondicionado.CanShrink = false;
            this.xrlHdr_TotDescontoIncondicionado.StylePriority.UseFont = false;
            this.xrlHdr_TotDescontoIncondicionado.StylePriority.UseForeColor = false;
            this.xrlHdr_TotDescontoIncondicionado.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotDescontoIncondicionado.StylePriority.UseBorders = false;
            this.xrlHdr_TotDescontoIncondicionado.StylePriority.UsePadding = false;

            this.valTotDescontoIncondicionado.Name = "valTotDescontoIncondicionado";
            this.valTotDescontoIncondicionado.LocationFloat = new DevExpress.Utils.PointFloat(409.4488f, 935.8268f);
            this.valTotDescontoIncondicionado.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valTotDescontoIncondicionado.Text = "";
            this.valTotDescontoIncondicionado.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotDescontoIncondicionado.ForeColor = System.Drawing.Color.Black;
            this.valTotDescontoIncondicionado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotDescontoIncondicionado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotDescontoIncondicionado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotDescontoIncondicionado.CanGrow = false;
            this.valTotDescontoIncondicionado.CanShrink = false;
            this.valTotDescontoIncondicionado.StylePriority.UseFont = false;
            this.valTotDescontoIncondicionado.StylePriority.UseForeColor = false;
            this.valTotDescontoIncondicionado.StylePriority.UseTextAlignment = false;
            this.valTotDescontoIncondicionado.StylePriority.UseBorders = false;
            this.valTotDescontoIncondicionado.StylePriority.UsePadding = false;
            this.valTotDescontoIncondicionado.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotDescontoIncondicionado", "R$ {0}")});
            this.valTotDescontoIncondicionado.NullValueText = "R$ -";

            this.xrlHdr_TotDescontoCondicionado.Name = "xrlHdr_TotDescontoCondicionado";
            this.xrlHdr_TotDescontoCondicionado.LocationFloat = new DevExpress.Utils.PointFloat(612.2047f, 925.5906f);
            this.xrlHdr_TotDescontoCondicionado.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_TotDescontoCondicionado.Text = "Desconto Condicionado";
            this.xrlHdr_TotDescontoCondicionado.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotDescontoCondicionado.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotDescontoCondicionado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotDescontoCondicionado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotDescontoCondicionado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotDescontoCondicionado.CanGrow = false;
            this.xrlHdr_TotDescontoCondicionado.CanShrink = false;
            this.xrlHdr_TotDescontoCondicionado.StylePriority.UseFont = false;
            this.xrlHdr_TotDescontoCondicionado.StylePriority.UseForeColor = false;
            this.xrlHdr_TotDescontoCondicionado.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotDescontoCondicionado.StylePriority.UseBorders = false;
            this.xrlHdr_TotDescontoCondicionado.StylePriority.UsePadding = false;

            this.valTotDescontoCondicionado.Name = "valTotDescontoCondicionado";
            this.valTotDescontoCondicionado.LocationFloat = new DevExpress.Utils.PointFloat(612.2047f, 935.8268f);
            this.valTotDescontoCondicionado.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valTotDescontoCondicionado.Text = "";
            this.valTotDescontoCondicionado.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotDescontoCondicionado.ForeColor = System.Drawing.Color.Black;
            this.valTotDescontoCondicionado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotDescontoCondicionado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotDescontoCondicionado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotDescontoCondicionado.CanGrow = false;
            this.valTotDescontoCondicionado.CanShrink = false;
            this.valTotDescontoCondicionado.StylePriority.UseFont = false;
            this.valTotDescontoCondicionado.StylePriority.UseForeColor = false;
            this.valTotDescontoCondicionado.StylePriority.UseTextAlignment = false;
            this.valTotDescontoCondicionado.StylePriority.UseBorders = false;
            this.valTotDescontoCondicionado.StylePriority.UsePadding = false;
            this.valTotDescontoCondicionado.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotDescontoCondicionado", "R$ {0}")});
            this.valTotDescontoCondicionado.NullValueText = "R$ -";

            this.xrlHdr_TotRetencoesTotais.Name = "xrlHdr_TotRetencoesTotais";
            this.xrlHdr_TotRetencoesTotais.LocationFloat = new DevExpress.Utils.PointFloat(3.937f, 957.0866f);
            this.xrlHdr_TotRetencoesTotais.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_TotRetencoesTotais.Text = "Total das Retenções (ISSQN / Federais)";
            this.xrlHdr_TotRetencoesTotais.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotRetencoesTotais.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotRetencoesTotais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotRetencoesTotais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotRetencoesTotais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotRetencoesTotais.CanGrow = false;
            this.xrlHdr_TotRetencoesTotais.CanShrink = false;
            this.xrlHdr_TotRetencoesTotais.StylePriority.UseFont = false;
            this.xrlHdr_TotRetencoesTotais.StylePriority.UseForeColor = false;
            this.xrlHdr_TotRetencoesTotais.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotRetencoesTotais.StylePriority.UseBorders = false;
            this.xrlHdr_TotRetencoesTotais.StylePriority.UsePadding = false;

            this.valTotRetencoesTotais.Name = "valTotRetencoesTotais";
            this.valTotRetencoesTotais.LocationFloat = new DevExpress.Utils.PointFloat(3.937f, 967.3229f);
            this.valTotRetencoesTotais.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valTotRetencoesTotais.Text = "";
            this.valTotRetencoesTotais.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotRetencoesTotais.ForeColor = System.Drawing.Color.Black;
            this.valTotRetencoesTotais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotRetencoesTotais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotRetencoesTotais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotRetencoesTotais.CanGrow = false;
            this.valTotRetencoesTotais.CanShrink = false;
            this.valTotRetencoesTotais.StylePriority.UseFont = false;
            this.valTotRetencoesTotais.StylePriority.UseForeColor = false;
            this.valTotRetencoesTotais.StylePriority.UseTextAlignment = false;
            this.valTotRetencoesTotais.StylePriority.UseBorders = false;
            this.valTotRetencoesTotais.StylePriority.UsePadding = false;
            this.valTotRetencoesTotais.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotRetencoesTotais", "R$ {0}")});
            this.valTotRetencoesTotais.NullValueText = "R$ -";

            this.xrlHdr_TotValorLiquido.Name = "xrlHdr_TotValorLiquido";
            this.xrlHdr_TotValorLiquido.LocationFloat = new DevExpress.Utils.PointFloat(206.6929f, 957.0866f);
            this.xrlHdr_TotValorLiquido.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_TotValorLiquido.Text = "VALOR LÍQUIDO DA NFS-e";
            this.xrlHdr_TotValorLiquido.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotValorLiquido.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotValorLiquido.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotValorLiquido.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotValorLiquido.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotValorLiquido.CanGrow = false;
            this.xrlHdr_TotValorLiquido.CanShrink = false;
            this.xrlHdr_TotValorLiquido.StylePriority.UseFont = false;
            this.xrlHdr_TotValorLiquido.StylePriority.UseForeColor = false;
            this.xrlHdr_TotValorLiquido.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotValorLiquido.StylePriority.UseBorders = false;
            this.xrlHdr_TotValorLiquido.StylePriority.UsePadding = false;

            this.valTotValorLiquido.Name = "valTotValorLiquido";
            this.valTotValorLiquido.LocationFloat = new DevExpress.Utils.PointFloat(206.6929f, 967.3229f);
            this.valTotValorLiquido.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valTotValorLiquido.Text = "";
            this.valTotValorLiquido.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotValorLiquido.ForeColor = System.Drawing.Color.Black;
            this.valTotValorLiquido.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotValorLiquido.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotValorLiquido.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotValorLiquido.CanGrow = false;
            this.valTotValorLiquido.CanShrink = false;
            this.valTotValorLiquido.StylePriority.UseFont = false;
            this.valTotValorLiquido.StylePriority.UseForeColor = false;
            this.valTotValorLiquido.StylePriority.UseTextAlignment = false;
            this.valTotValorLiquido.StylePriority.UseBorders = false;
            this.valTotValorLiquido.StylePriority.UsePadding = false;
            this.valTotValorLiquido.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotValorLiquido", "R$ {0}")});
            this.valTotValorLiquido.NullValueText = "R$ -";

            this.xrlHdr_TotIBSCBS.Name = "xrlHdr_TotIBSCBS";
            this.xrlHdr_TotIBSCBS.LocationFloat = new DevExpress.Utils.PointFloat(409.4488f, 957.0866f);
            this.xrlHdr_TotIBSCBS.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_TotIBSCBS.Text = "Total do IBS / CBS";
            this.xrlHdr_TotIBSCBS.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotIBSCBS.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotIBSCBS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotIBSCBS.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotIBSCBS.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotIBSCBS.CanGrow = false;
            this.xrlHdr_TotIBSCBS.CanShrink = false;
            this.xrlHdr_TotIBSCBS.StylePriority.UseFont = false;
            this.xrlHdr_TotIBSCBS.StylePriority.UseForeColor = false;
            this.xrlHdr_TotIBSCBS.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotIBSCBS.StylePriority.UseBorders = false;
            this.xrlHdr_TotIBSCBS.StylePriority.UsePadding = false;

            this.valTotIBSCBS.Name = "valTotIBSCBS";
            this.valTotIBSCBS.LocationFloat = new DevExpress.Utils.PointFloat(409.4488f, 967.3229f);
            this.valTotIBSCBS.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valTotIBSCBS.Text = "";
            this.valTotIBSCBS.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotIBSCBS.ForeColor = System.Drawing.Color.Black;
            this.valTotIBSCBS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotIBSCBS.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotIBSCBS.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotIBSCBS.CanGrow = false;
            this.valTotIBSCBS.CanShrink = false;
            this.valTotIBSCBS.StylePriority.UseFont = false;
            this.valTotIBSCBS.StylePriority.UseForeColor = false;
            this.valTotIBSCBS.StylePriority.UseTextAlignment = false;
            this.valTotIBSCBS.StylePriority.UseBorders = false;
            this.valTotIBSCBS.StylePriority.UsePadding = false;
            this.valTotIBSCBS.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotIBSCBS", "R$ {0}")});
            this.valTotIBSCBS.NullValueText = "R$ -";

            this.xrlBord_TotValorLiquidoComIBSCBS.Name = "xrlBord_TotValorLiquidoComIBSCBS";
            this.xrlBord_TotValorLiquidoComIBSCBS.LocationFloat = new DevExpress.Utils.PointFloat(608.2677f, 955.5118f);
            this.xrlBord_TotValorLiquidoComIBSCBS.SizeF = new System.Drawing.SizeF(202.7559f, 31.4961f);
            this.xrlBord_TotValorLiquidoComIBSCBS.Text = "";
            this.xrlBord_TotValorLiquidoComIBSCBS.ForeColor = System.Drawing.Color.Black;
            this.xrlBord_TotValorLiquidoComIBSCBS.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(242)))), ((int)(((byte)(242)))));
            this.xrlBord_TotValorLiquidoComIBSCBS.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlBord_TotValorLiquidoComIBSCBS.CanGrow = false;
            this.xrlBord_TotValorLiquidoComIBSCBS.CanShrink = false;
            this.xrlBord_TotValorLiquidoComIBSCBS.StylePriority.UseForeColor = false;
            this.xrlBord_TotValorLiquidoComIBSCBS.StylePriority.UseBorders = false;
            this.xrlBord_TotValorLiquidoComIBSCBS.StylePriority.UseBackColor = false;

            this.xrlHdr_TotValorLiquidoComIBSCBS.Name = "xrlHdr_TotValorLiquidoComIBSCBS";
            this.xrlHdr_TotValorLiquidoComIBSCBS.LocationFloat = new DevExpress.Utils.PointFloat(612.2047f, 957.0866f);
            this.xrlHdr_TotValorLiquidoComIBSCBS.SizeF = new System.Drawing.SizeF(194.8819f, 10.2362f);
            this.xrlHdr_TotValorLiquidoComIBSCBS.Text = "VALOR LÍQUIDO DA NFS-e + IBS / CBS";
            this.xrlHdr_TotValorLiquidoComIBSCBS.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotValorLiquidoComIBSCBS.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotValorLiquidoComIBSCBS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotValorLiquidoComIBSCBS.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotValorLiquidoComIBSCBS.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotValorLiquidoComIBSCBS.CanGrow = false;
            this.xrlHdr_TotValorLiquidoComIBSCBS.CanShrink = false;
            this.xrlHdr_TotValorLiquidoComIBSCBS.StylePriority.UseFont = false;
            this.xrlHdr_TotValorLiquidoComIBSCBS.StylePriority.UseForeColor = false;
            this.xrlHdr_TotValorLiquidoComIBSCBS.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotValorLiquidoComIBSCBS.StylePriority.UseBorders = false;
            this.xrlHdr_TotValorLiquidoComIBSCBS.StylePriority.UsePadding = false;

            this.valTotValorLiquidoComIBSCBS.Name = "valTotValorLiquidoComIBSCBS";
            this.valTotValorLiquidoComIBSCBS.LocationFloat = new DevExpress.Utils.PointFloat(612.2047f, 967.3229f);
            this.valTotValorLiquidoComIBSCBS.SizeF = new System.Drawing.SizeF(194.8819f, 18.1102f);
            this.valTotValorLiquidoComIBSCBS.Text = "";
            this.valTotValorLiquidoComIBSCBS.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotValorLiquidoComIBSCBS.ForeColor = System.Drawing.Color.Black;
            this.valTotValorLiquidoComIBSCBS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotValorLiquidoComIBSCBS.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotValorLiquidoComIBSCBS.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotValorLiquidoComIBSCBS.CanGrow = false;
            this.valTotValorLiquidoComIBSCBS.CanShrink = false;
            this.valTotValorLiquidoComIBSCBS.StylePriority.UseFont = false;
            this.valTotValorLiquidoComIBSCBS.StylePriority.UseForeColor = false;
            this.valTotValorLiquidoComIBSCBS.StylePriority.UseTextAlignment = false;
            this.valTotValorLiquidoComIBSCBS.StylePriority.UseBorders = false;
            this.valTotValorLiquidoComIBSCBS.StylePriority.UsePadding = false;
            this.valTotValorLiquidoComIBSCBS.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotValorLiquidoComIBSCBS", "R$ {0}")});
            this.valTotValorLiquidoComIBSCBS.NullValueText = "R$ -";

            this.xrlBlocoTotaisAprox.Name = "xrlBlocoTotaisAprox";
            this.xrlBlocoTotaisAprox.LocationFloat = new DevExpress.Utils.PointFloat(0f, 987.0079f);
            this.xrlBlocoTotaisAprox.SizeF = new System.Drawing.SizeF(811.0236f, 25.5906f);
            this.xrlBlocoTotaisAprox.Text = "";
            this.xrlBlocoTotaisAprox.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoTotaisAprox.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoTotaisAprox.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoTotaisAprox.BorderWidth = 0.5F;
            this.xrlBlocoTotaisAprox.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoTotaisAprox.CanGrow = false;
            this.xrlBlocoTotaisAprox.CanShrink = false;
            this.xrlBlocoTotaisAprox.StylePriority.UseForeColor = false;
            this.xrlBlocoTotaisAprox.StylePriority.UseBorders = false;
            this.xrlBlocoTotaisAprox.StylePriority.UseBorderWidth = false;
            this.xrlBlocoTotaisAprox.StylePriority.UseBorderColor = false;
            this.xrlBlocoTotaisAprox.StylePriority.UseBackColor = false;

            this.xrlTitBlocoTotaisAprox.Name = "xrlTitBlocoTotaisAprox";
            this.xrlTitBlocoTotaisAprox.LocationFloat = new DevExpress.Utils.PointFloat(0f, 987.0079f);
            this.xrlTitBlocoTotaisAprox.SizeF = new System.Drawing.SizeF(202.7559f, 25.5906f);
            this.xrlTitBlocoTotaisAprox.Text = "TOTAIS APROXIMADOS DOS TRIBUTOS (Lei 12.741/2012)";
            this.xrlTitBlocoTotaisAprox.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.xrlTitBlocoTotaisAprox.ForeColor = System.Drawing.Color.Black;
            this.xrlTitBlocoTotaisAprox.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(242)))), ((int)(((byte)(242)))));
            this.xrlTitBlocoTotaisAprox.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrlTitBlocoTotaisAprox.Borders = DevExpress.XtraPrinting.BorderSide.None;
        }
    }
}
