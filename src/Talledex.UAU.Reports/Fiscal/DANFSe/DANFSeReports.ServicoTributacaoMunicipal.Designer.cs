using DevExpress.XtraReports.UI;
using System.Drawing;
namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    public partial class DANFSeReports : Talledex.UAU.Reports.Core.BaseReports.UAUReportsObject
    {
        private void InitializeComponentPart5()
        {
            // valIntermEndereco (DataBinding Text = IntermEndereco)
            this.valIntermEndereco.StylePriority.UseBorders = false;
            this.valIntermEndereco.StylePriority.UsePadding = false;
            this.valIntermEndereco.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IntermEndereco"));
            this.valIntermEndereco.NullValueText = "-";

            // xrlHdr_IntermEmail
            this.xrlHdr_IntermEmail.Name = "xrlHdr_IntermEmail";
            this.xrlHdr_IntermEmail.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 478.7402F);
            this.xrlHdr_IntermEmail.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
            this.xrlHdr_IntermEmail.Text = "E-mail";
            this.xrlHdr_IntermEmail.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IntermEmail.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IntermEmail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IntermEmail.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IntermEmail.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IntermEmail.CanGrow = false;
            this.xrlHdr_IntermEmail.CanShrink = false;
            this.xrlHdr_IntermEmail.StylePriority.UseFont = false;
            this.xrlHdr_IntermEmail.StylePriority.UseForeColor = false;
            this.xrlHdr_IntermEmail.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IntermEmail.StylePriority.UseBorders = false;
            this.xrlHdr_IntermEmail.StylePriority.UsePadding = false;

            // valIntermEmail (DataBinding Text = IntermEmail)
            this.valIntermEmail.Name = "valIntermEmail";
            this.valIntermEmail.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 488.9764F);
            this.valIntermEmail.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
            this.valIntermEmail.Text = "";
            this.valIntermEmail.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIntermEmail.ForeColor = System.Drawing.Color.Black;
            this.valIntermEmail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIntermEmail.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIntermEmail.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIntermEmail.CanGrow = false;
            this.valIntermEmail.CanShrink = false;
            this.valIntermEmail.StylePriority.UseFont = false;
            this.valIntermEmail.StylePriority.UseForeColor = false;
            this.valIntermEmail.StylePriority.UseTextAlignment = false;
            this.valIntermEmail.StylePriority.UseBorders = false;
            this.valIntermEmail.StylePriority.UsePadding = false;
            this.valIntermEmail.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IntermEmail"));
            this.valIntermEmail.NullValueText = "-";

            // lblIntermediarioMsg
            this.lblIntermediarioMsg.Name = "lblIntermediarioMsg";
            this.lblIntermediarioMsg.LocationFloat = new DevExpress.Utils.PointFloat(0F, 425.9843F);
            this.lblIntermediarioMsg.SizeF = new System.Drawing.SizeF(811.0236F, 76.7717F);
            this.lblIntermediarioMsg.Text = "INTERMEDIÁRIO DA OPERAÇÃO NÃO IDENTIFICADO NA NFS-e";
            this.lblIntermediarioMsg.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular);
            this.lblIntermediarioMsg.ForeColor = System.Drawing.Color.Black;
            this.lblIntermediarioMsg.BackColor = System.Drawing.Color.Transparent;
            this.lblIntermediarioMsg.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.lblIntermediarioMsg.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.lblIntermediarioMsg.Visible = false;
            this.lblIntermediarioMsg.StylePriority.UseFont = false;
            this.lblIntermediarioMsg.StylePriority.UseForeColor = false;
            this.lblIntermediarioMsg.StylePriority.UseTextAlignment = false;
            this.lblIntermediarioMsg.StylePriority.UseBorders = false;
            this.lblIntermediarioMsg.StylePriority.UseBackColor = false;

            ////////////////////////////////////////////////////////////
            // Serviço Prestado
            ////////////////////////////////////////////////////////////
            // xrlBlocoServico (caixa)
            this.xrlBlocoServico.Name = "xrlBlocoServico";
            this.xrlBlocoServico.LocationFloat = new DevExpress.Utils.PointFloat(0F, 502.7559F);
            this.xrlBlocoServico.SizeF = new System.Drawing.SizeF(811.0236F, 106.2992F);
            this.xrlBlocoServico.Text = "";
            this.xrlBlocoServico.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoServico.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoServico.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoServico.BorderWidth = 0.5F;
            this.xrlBlocoServico.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoServico.CanGrow = false;
            this.xrlBlocoServico.CanShrink = false;
            this.xrlBlocoServico.StylePriority.UseForeColor = false;
            this.xrlBlocoServico.StylePriority.UseBorders = false;
            this.xrlBlocoServico.StylePriority.UseBorderWidth = false;
            this.xrlBlocoServico.StylePriority.UseBorderColor = false;
            this.xrlBlocoServico.StylePriority.UseBackColor = false;

            // xrlTitBlocoServico (tarja)
            this.xrlTitBlocoServico.Name = "xrlTitBlocoServico";
            this.xrlTitBlocoServico.LocationFloat = new DevExpress.Utils.PointFloat(0F, 502.7559F);
            this.xrlTitBlocoServico.SizeF = new System.Drawing.SizeF(202.7559F, 25.5906F);
            this.xrlTitBlocoServico.Text = "SERVIÇO PRESTADO";
            this.xrlTitBlocoServico.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.xrlTitBlocoServico.ForeColor = System.Drawing.Color.Black;
            this.xrlTitBlocoServico.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(242)))), ((int)(((byte)(242)))));
            this.xrlTitBlocoServico.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrlTitBlocoServico.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitBlocoServico.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
            this.xrlTitBlocoServico.CanGrow = false;
            this.xrlTitBlocoServico.CanShrink = false;
            this.xrlTitBlocoServico.StylePriority.UseFont = false;
            this.xrlTitBlocoServico.StylePriority.UseForeColor = false;
            this.xrlTitBlocoServico.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoServico.StylePriority.UseBorders = false;
            this.xrlTitBlocoServico.StylePriority.UseBackColor = false;
            this.xrlTitBlocoServico.StylePriority.UsePadding = false;

            // xrlHdr_ServCodTributacaoNacional
            this.xrlHdr_ServCodTributacaoNacional.Name = "xrlHdr_ServCodTributacaoNacional";
            this.xrlHdr_ServCodTributacaoNacional.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 504.3307F);
            this.xrlHdr_ServCodTributacaoNacional.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_ServCodTributacaoNacional.Text = "Código de Tributação Nacional";
            this.xrlHdr_ServCodTributacaoNacional.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_ServCodTributacaoNacional.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_ServCodTributacaoNacional.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_ServCodTributacaoNacional.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_ServCodTributacaoNacional.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_ServCodTributacaoNacional.CanGrow = false;
            this.xrlHdr_ServCodTributacaoNacional.CanShrink = false;
            this.xrlHdr_ServCodTributacaoNacional.StylePriority.UseFont = false;
            this.xrlHdr_ServCodTributacaoNacional.StylePriority.UseForeColor = false;
            this.xrlHdr_ServCodTributacaoNacional.StylePriority.UseTextAlignment = false;
            this.xrlHdr_ServCodTributacaoNacional.StylePriority.UseBorders = false;
            this.xrlHdr_ServCodTributacaoNacional.StylePriority.UsePadding = false;

            // valServCodTributacaoNacional
            this.valServCodTributacaoNacional.Name = "valServCodTributacaoNacional";
            this.valServCodTributacaoNacional.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 514.5669F);
            this.valServCodTributacaoNacional.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valServCodTributacaoNacional.Text = "";
            this.valServCodTributacaoNacional.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valServCodTributacaoNacional.ForeColor = System.Drawing.Color.Black;
            this.valServCodTributacaoNacional.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valServCodTributacaoNacional.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valServCodTributacaoNacional.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valServCodTributacaoNacional.CanGrow = false;
            this.valServCodTributacaoNacional.CanShrink = false;
            this.valServCodTributacaoNacional.StylePriority.UseFont = false;
            this.valServCodTributacaoNacional.StylePriority.UseForeColor = false;
            this.valServCodTributacaoNacional.StylePriority.UseTextAlignment = false;
            this.valServCodTributacaoNacional.StylePriority.UseBorders = false;
            this.valServCodTributacaoNacional.StylePriority.UsePadding = false;
            this.valServCodTributacaoNacional.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "ServCodTributacaoNacional"));
            this.valServCodTributacaoNacional.NullValueText = "-";

            // xrlHdr_ServCodigoNBS
            this.xrlHdr_ServCodigoNBS.Name = "xrlHdr_ServCodigoNBS";
            this.xrlHdr_ServCodigoNBS.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 504.3307F);
            this.xrlHdr_ServCodigoNBS.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_ServCodigoNBS.Text = "Código da NBS";
            this.xrlHdr_ServCodigoNBS.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_ServCodigoNBS.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_ServCodigoNBS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_ServCodigoNBS.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_ServCodigoNBS.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_ServCodigoNBS.CanGrow = false;
            this.xrlHdr_ServCodigoNBS.CanShrink = false;
            this.xrlHdr_ServCodigoNBS.StylePriority.UseFont = false;
            this.xrlHdr_ServCodigoNBS.StylePriority.UseForeColor = false;
            this.xrlHdr_ServCodigoNBS.StylePriority.UseTextAlignment = false;
            this.xrlHdr_ServCodigoNBS.StylePriority.UseBorders = false;
            this.xrlHdr_ServCodigoNBS.StylePriority.UsePadding = false;

            // valServCodigoNBS
            this.valServCodigoNBS.Name = "valServCodigoNBS";
            this.valServCodigoNBS.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 514.5669F);
            this.valServCodigoNBS.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valServCodigoNBS.Text = "";
            this.valServCodigoNBS.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valServCodigoNBS.ForeColor = System.Drawing.Color.Black;
            this.valServCodigoNBS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valServCodigoNBS.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valServCodigoNBS.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valServCodigoNBS.CanGrow = false;
            this.valServCodigoNBS.CanShrink = false;
            this.valServCodigoNBS.StylePriority.UseFont = false;
            this.valServCodigoNBS.StylePriority.UseForeColor = false;
            this.valServCodigoNBS.StylePriority.UseTextAlignment = false;
            this.valServCodigoNBS.StylePriority.UseBorders = false;
            this.valServCodigoNBS.StylePriority.UsePadding = false;
            this.valServCodigoNBS.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "ServCodigoNBS"));
            this.valServCodigoNBS.NullValueText = "-";

            // xrlHdr_ServLocalPrestacao
            this.xrlHdr_ServLocalPrestacao.Name = "xrlHdr_ServLocalPrestacao";
            this.xrlHdr_ServLocalPrestacao.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 504.3307F);
            this.xrlHdr_ServLocalPrestacao.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_ServLocalPrestacao.Text = "Local da Prestação / UF / País";
            this.xrlHdr_ServLocalPrestacao.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_ServLocalPrestacao.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_ServLocalPrestacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_ServLocalPrestacao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_ServLocalPrestacao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_ServLocalPrestacao.CanGrow = false;
            this.xrlHdr_ServLocalPrestacao.CanShrink = false;
            this.xrlHdr_ServLocalPrestacao.StylePriority.UseFont = false;
            this.xrlHdr_ServLocalPrestacao.StylePriority.UseForeColor = false;
            this.xrlHdr_ServLocalPrestacao.StylePriority.UseTextAlignment = false;
            this.xrlHdr_ServLocalPrestacao.StylePriority.UseBorders = false;
            this.xrlHdr_ServLocalPrestacao.StylePriority.UsePadding = false;

            // valServLocalPrestacao
            this.valServLocalPrestacao.Name = "valServLocalPrestacao";
            this.valServLocalPrestacao.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 514.5669F);
            this.valServLocalPrestacao.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valServLocalPrestacao.Text = "";
            this.valServLocalPrestacao.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valServLocalPrestacao.ForeColor = System.Drawing.Color.Black;
            this.valServLocalPrestacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valServLocalPrestacao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valServLocalPrestacao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valServLocalPrestacao.CanGrow = false;
            this.valServLocalPrestacao.CanShrink = false;
            this.valServLocalPrestacao.StylePriority.UseFont = false;
            this.valServLocalPrestacao.StylePriority.UseForeColor = false;
            this.valServLocalPrestacao.StylePriority.UseTextAlignment = false;
            this.valServLocalPrestacao.StylePriority.UseBorders = false;
            this.valServLocalPrestacao.StylePriority.UsePadding = false;
            this.valServLocalPrestacao.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "ServLocalPrestacao"));
            this.valServLocalPrestacao.NullValueText = "-";

            // valServDescricaoTributacao
            this.valServDescricaoTributacao.Name = "valServDescricaoTributacao";
            this.valServDescricaoTributacao.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 529.9213F);
            this.valServDescricaoTributacao.SizeF = new System.Drawing.SizeF(803.1496F, 14.5669F);
            this.valServDescricaoTributacao.Text = "";
            this.valServDescricaoTributacao.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valServDescricaoTributacao.ForeColor = System.Drawing.Color.Black;
            this.valServDescricaoTributacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valServDescricaoTributacao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valServDescricaoTributacao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valServDescricaoTributacao.Multiline = true;
            this.valServDescricaoTributacao.WordWrap = true;
            this.valServDescricaoTributacao.CanGrow = false;
            this.valServDescricaoTributacao.CanShrink = false;
            this.valServDescricaoTributacao.StylePriority.UseFont = false;
            this.valServDescricaoTributacao.StylePriority.UseForeColor = false;
            this.valServDescricaoTributacao.StylePriority.UseTextAlignment = false;
            this.valServDescricaoTributacao.StylePriority.UseBorders = false;
            this.valServDescricaoTributacao.StylePriority.UsePadding = false;
            this.valServDescricaoTributacao.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "ServDescricaoTributacao"));
            this.valServDescricaoTributacao.NullValueText = "-";

            // xrlHdr_ServDescricaoServico
            this.xrlHdr_ServDescricaoServico.Name = "xrlHdr_ServDescricaoServico";
            this.xrlHdr_ServDescricaoServico.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 547.6378F);
            this.xrlHdr_ServDescricaoServico.SizeF = new System.Drawing.SizeF(803.1496F, 10.2362F);
            this.xrlHdr_ServDescricaoServico.Text = "Descrição do Serviço";
            this.xrlHdr_ServDescricaoServico.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_ServDescricaoServico.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_ServDescricaoServico.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_ServDescricaoServico.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_ServDescricaoServico.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_ServDescricaoServico.CanGrow = false;
            this.xrlHdr_ServDescricaoServico.CanShrink = false;
            this.xrlHdr_ServDescricaoServico.StylePriority.UseFont = false;
            this.xrlHdr_ServDescricaoServico.StylePriority.UseForeColor = false;
            this.xrlHdr_ServDescricaoServico.StylePriority.UseTextAlignment = false;
            this.xrlHdr_ServDescricaoServico.StylePriority.UseBorders = false;
            this.xrlHdr_ServDescricaoServico.StylePriority.UsePadding = false;

            // valServDescricaoServico
            this.valServDescricaoServico.Name = "valServDescricaoServico";
            this.valServDescricaoServico.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 557.874F);
            this.valServDescricaoServico.SizeF = new System.Drawing.SizeF(803.1496F, 49.6063F);
            this.valServDescricaoServico.Text = "";
            this.valServDescricaoServico.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valServDescricaoServico.ForeColor = System.Drawing.Color.Black;
            this.valServDescricaoServico.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valServDescricaoServico.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valServDescricaoServico.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valServDescricaoServico.Multiline = true;
            this.valServDescricaoServico.WordWrap = true;
            this.valServDescricaoServico.CanGrow = false;
            this.valServDescricaoServico.CanShrink = false;
            this.valServDescricaoServico.StylePriority.UseFont = false;
            this.valServDescricaoServico.StylePriority.UseForeColor = false;
            this.valServDescricaoServico.StylePriority.UseTextAlignment = false;
            this.valServDescricaoServico.StylePriority.UseBorders = false;
            this.valServDescricaoServico.StylePriority.UsePadding = false;
            this.valServDescricaoServico.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "ServDescricaoServico"));
            this.valServDescricaoServico.NullValueText = "-";

            ////////////////////////////////////////////////////////////
            // Tributação Municipal (ISSQN)
            ////////////////////////////////////////////////////////////
            // xrlBlocoTribMun (caixa)
            this.xrlBlocoTribMun.Name = "xrlBlocoTribMun";
            this.xrlBlocoTribMun.LocationFloat = new DevExpress.Utils.PointFloat(0F, 609.0551F);
            this.xrlBlocoTribMun.SizeF = new System.Drawing.SizeF(811.0236F, 125.9843F);
            this.xrlBlocoTribMun.Text = "";
            this.xrlBlocoTribMun.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoTribMun.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoTribMun.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoTribMun.BorderWidth = 0.5F;
            this.xrlBlocoTribMun.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoTribMun.CanGrow = false;
            this.xrlBlocoTribMun.CanShrink = false;
            this.xrlBlocoTribMun.StylePriority.UseForeColor = false;
            this.xrlBlocoTribMun.StylePriority.UseBorders = false;
            this.xrlBlocoTribMun.StylePriority.UseBorderWidth = false;
            this.xrlBlocoTribMun.StylePriority.UseBorderColor = false;
            this.xrlBlocoTribMun.StylePriority.UseBackColor = false;

            // xrlTitBlocoTribMun (tarja)
            this.xrlTitBlocoTribMun.Name = "xrlTitBlocoTribMun";
            this.xrlTitBlocoTribMun.LocationFloat = new DevExpress.Utils.PointFloat(0F, 609.0551F);
            this.xrlTitBlocoTribMun.SizeF = new System.Drawing.SizeF(202.7559F, 25.5906F);
            this.xrlTitBlocoTribMun.Text = "TRIBUTAÇÃO MUNICIPAL (ISSQN)";
            this.xrlTitBlocoTribMun.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.xrlTitBlocoTribMun.ForeColor = System.Drawing.Color.Black;
            this.xrlTitBlocoTribMun.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(242)))), ((int)(((byte)(242)))));
            this.xrlTitBlocoTribMun.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrlTitBlocoTribMun.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitBlocoTribMun.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
            this.xrlTitBlocoTribMun.CanGrow = false;
            this.xrlTitBlocoTribMun.CanShrink = false;
            this.xrlTitBlocoTribMun.StylePriority.UseFont = false;
            this.xrlTitBlocoTribMun.StylePriority.UseForeColor = false;
            this.xrlTitBlocoTribMun.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoTribMun.StylePriority.UseBorders = false;
            this.xrlTitBlocoTribMun.StylePriority.UseBackColor = false;
            this.xrlTitBlocoTribMun.StylePriority.UsePadding = false;

            // xrlHdr_IssTipoTributacao
            this.xrlHdr_IssTipoTributacao.Name = "xrlHdr_IssTipoTributacao";
            this.xrlHdr_IssTipoTributacao.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 610.6299F);
            this.xrlHdr_IssTipoTributacao.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssTipoTributacao.Text = "Tipo de Tributação do ISSQN";
            this.xrlHdr_IssTipoTributacao.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IssTipoTributacao.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IssTipoTributacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssTipoTributacao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssTipoTributacao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssTipoTributacao.CanGrow = false;
            this.xrlHdr_IssTipoTributacao.CanShrink = false;
            this.xrlHdr_IssTipoTributacao.StylePriority.UseFont = false;
            this.xrlHdr_IssTipoTributacao.StylePriority.UseForeColor = false;
            this.xrlHdr_IssTipoTributacao.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssTipoTributacao.StylePriority.UseBorders = false;
            this.xrlHdr_IssTipoTributacao.StylePriority.UsePadding = false;

            // valIssTipoTributacao
            this.valIssTipoTributacao.Name = "valIssTipoTributacao";
            this.valIssTipoTributacao.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 620.8662F);
            this.valIssTipoTributacao.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssTipoTributacao.Text = "";
            this.valIssTipoTributacao.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIssTipoTributacao.ForeColor = System.Drawing.Color.Black;
            this.valIssTipoTributacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssTipoTributacao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssTipoTributacao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssTipoTributacao.CanGrow = false;
            this.valIssTipoTributacao.CanShrink = false;
            this.valIssTipoTributacao.StylePriority.UseFont = false;
            this.valIssTipoTributacao.StylePriority.UseForeColor = false;
            this.valIssTipoTributacao.StylePriority.UseTextAlignment = false;
            this.valIssTipoTributacao.StylePriority.UseBorders = false;
            this.valIssTipoTributacao.StylePriority.UsePadding = false;
            this.valIssTipoTributacao.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IssTipoTributacao"));
            this.valIssTipoTributacao.NullValueText = "-";

            // xrlHdr_IssMunicipioIncidencia
            this.xrlHdr_IssMunicipioIncidencia.Name = "xrlHdr_IssMunicipioIncidencia";
            this.xrlHdr_IssMunicipioIncidencia.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 610.6299F);
            this.xrlHdr_IssMunicipioIncidencia.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
            this.xrlHdr_IssMunicipioIncidencia.Text = "Município / Sigla UF / País de Incidência do ISSQN";
            this.xrlHdr_IssMunicipioIncidencia.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IssMunicipioIncidencia.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IssMunicipioIncidencia.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssMunicipioIncidencia.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssMunicipioIncidencia.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssMunicipioIncidencia.CanGrow = false;
            this.xrlHdr_IssMunicipioIncidencia.CanShrink = false;
            this.xrlHdr_IssMunicipioIncidencia.StylePriority.UseFont = false;
            this.xrlHdr_IssMunicipioIncidencia.StylePriority.UseForeColor = false;
            this.xrlHdr_IssMunicipioIncidencia.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssMunicipioIncidencia.StylePriority.UseBorders = false;
            this.xrlHdr_IssMunicipioIncidencia.StylePriority.UsePadding = false;

            // valIssMunicipioIncidencia
            this.valIssMunicipioIncidencia.Name = "valIssMunicipioIncidencia";
            this.valIssMunicipioIncidencia.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 620.8662F);
            this.valIssMunicipioIncidencia.SizeF = new System.Drawing.SizeF(397.6378F, 18.1102F);
            this.valIssMunicipioIncidencia.Text = "";
            this.valIssMunicipioIncidencia.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIssMunicipioIncidencia.ForeColor = System.Drawing.Color.Black;
            this.valIssMunicipioIncidencia.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssMunicipioIncidencia.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssMunicipioIncidencia.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssMunicipioIncidencia.CanGrow = false;
            this.valIssMunicipioIncidencia.CanShrink = false;
            this.valIssMunicipioIncidencia.StylePriority.UseFont = false;
            this.valIssMunicipioIncidencia.StylePriority.UseForeColor = false;
            this.valIssMunicipioIncidencia.StylePriority.UseTextAlignment = false;
            this.valIssMunicipioIncidencia.StylePriority.UseBorders = false;
            this.valIssMunicipioIncidencia.StylePriority.UsePadding = false;
            this.valIssMunicipioIncidencia.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IssMunicipioIncidencia"));
            this.valIssMunicipioIncidencia.NullValueText = "-";

            // xrlHdr_IssRegimeEspecial
            this.xrlHdr_IssRegimeEspecial.Name = "xrlHdr_IssRegimeEspecial";
            this.xrlHdr_IssRegimeEspecial.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 642.126F);
            this.xrlHdr_IssRegimeEspecial.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssRegimeEspecial.Text = "Regime Especial de Tributação do ISSQN";
            this.xrlHdr_IssRegimeEspecial.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IssRegimeEspecial.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IssRegimeEspecial.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssRegimeEspecial.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssRegimeEspecial.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssRegimeEspecial.CanGrow = false;
            this.xrlHdr_IssRegimeEspecial.CanShrink = false;
            this.xrlHdr_IssRegimeEspecial.StylePriority.UseFont = false;
            this.xrlHdr_IssRegimeEspecial.StylePriority.UseForeColor = false;
            this.xrlHdr_IssRegimeEspecial.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssRegimeEspecial.StylePriority.UseBorders = false;
            this.xrlHdr_IssRegimeEspecial.StylePriority.UsePadding = false;

            // valIssRegimeEspecial
            this.valIssRegimeEspecial.Name = "valIssRegimeEspecial";
            this.valIssRegimeEspecial.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 652.3622F);
            this.valIssRegimeEspecial.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssRegimeEspecial.Text = "";
            this.valIssRegimeEspecial.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIssRegimeEspecial.ForeColor = System.Drawing.Color.Black;
            this.valIssRegimeEspecial.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssRegimeEspecial.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssRegimeEspecial.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssRegimeEspecial.CanGrow = false;
            this.valIssRegimeEspecial.CanShrink = false;
            this.valIssRegimeEspecial.StylePriority.UseFont = false;
            this.valIssRegimeEspecial.StylePriority.UseForeColor = false;
            this.valIssRegimeEspecial.StylePriority.UseTextAlignment = false;
            this.valIssRegimeEspecial.StylePriority.UseBorders = false;
            this.valIssRegimeEspecial.StylePriority.UsePadding = false;
            this.valIssRegimeEspecial.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IssRegimeEspecial"));
            this.valIssRegimeEspecial.NullValueText = "-";

            // xrlHdr_IssTipoImunidade
            this.xrlHdr_IssTipoImunidade.Name = "xrlHdr_IssTipoImunidade";
            this.xrlHdr_IssTipoImunidade.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 642.126F);
            this.xrlHdr_IssTipoImunidade.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssTipoImunidade.Text = "Tipo de Imunidade do ISSQN";
            this.xrlHdr_IssTipoImunidade.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IssTipoImunidade.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IssTipoImunidade.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssTipoImunidade.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssTipoImunidade.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssTipoImunidade.CanGrow = false;
            this.xrlHdr_IssTipoImunidade.CanShrink = false;
            this.xrlHdr_IssTipoImunidade.StylePriority.UseFont = false;
            this.xrlHdr_IssTipoImunidade.StylePriority.UseForeColor = false;
            this.xrlHdr_IssTipoImunidade.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssTipoImunidade.StylePriority.UseBorders = false;
            this.xrlHdr_IssTipoImunidade.StylePriority.UsePadding = false;

            // valIssTipoImunidade
            this.valIssTipoImunidade.Name = "valIssTipoImunidade";
            this.valIssTipoImunidade.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 652.3622F);
            this.valIssTipoImunidade.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssTipoImunidade.Text = "";
            this.valIssTipoImunidade.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIssTipoImunidade.ForeColor = System.Drawing.Color.Black;
            this.valIssTipoImunidade.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssTipoImunidade.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssTipoImunidade.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssTipoImunidade.CanGrow = false;
            this.valIssTipoImunidade.CanShrink = false;
            this.valIssTipoImunidade.StylePriority.UseFont = false;
            this.valIssTipoImunidade.StylePriority.UseForeColor = false;
            this.valIssTipoImunidade.StylePriority.UseTextAlignment = false;
            this.valIssTipoImunidade.StylePriority.UseBorders = false;
            this.valIssTipoImunidade.StylePriority.UsePadding = false;
            this.valIssTipoImunidade.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IssTipoImunidade"));
            this.valIssTipoImunidade.NullValueText = "-";

            // xrlHdr_IssSuspensaoExigibilidade
            this.xrlHdr_IssSuspensaoExigibilidade.Name = "xrlHdr_IssSuspensaoExigibilidade";
            this.xrlHdr_IssSuspensaoExigibilidade.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 642.126F);
            this.xrlHdr_IssSuspensaoExigibilidade.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssSuspensaoExigibilidade.Text = "Suspensão da Exigibilidade do ISSQN";
            this.xrlHdr_IssSuspensaoExigibilidade.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IssSuspensaoExigibilidade.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IssSuspensaoExigibilidade.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssSuspensaoExigibilidade.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssSuspensaoExigibilidade.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssSuspensaoExigibilidade.CanGrow = false;
            this.xrlHdr_IssSuspensaoExigibilidade.CanShrink = false;
            this.xrlHdr_IssSuspensaoExigibilidade.StylePriority.UseFont = false;
            this.xrlHdr_IssSuspensaoExigibilidade.StylePriority.UseForeColor = false;
            this.xrlHdr_IssSuspensaoExigibilidade.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssSuspensaoExigibilidade.StylePriority.UseBorders = false;
            this.xrlHdr_IssSuspensaoExigibilidade.StylePriority.UsePadding = false;

            // valIssSuspensaoExigibilidade
            this.valIssSuspensaoExigibilidade.Name = "valIssSuspensaoExigibilidade";
            this.valIssSuspensaoExigibilidade.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 652.3622F);
            this.valIssSuspensaoExigibilidade.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssSuspensaoExigibilidade.Text = "";
            this.valIssSuspensaoExigibilidade.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIssSuspensaoExigibilidade.ForeColor = System.Drawing.Color.Black;
            this.valIssSuspensaoExigibilidade.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssSuspensaoExigibilidade.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssSuspensaoExigibilidade.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssSuspensaoExigibilidade.CanGrow = false;
            this.valIssSuspensaoExigibilidade.CanShrink = false;
            this.valIssSuspensaoExigibilidade.StylePriority.UseFont = false;
            this.valIssSuspensaoExigibilidade.StylePriority.UseForeColor = false;
            this.valIssSuspensaoExigibilidade.StylePriority.UseTextAlignment = false;
            this.valIssSuspensaoExigibilidade.StylePriority.UseBorders = false;
            this.valIssSuspensaoExigibilidade.StylePriority.UsePadding = false;
            this.valIssSuspensaoExigibilidade.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IssSuspensaoExigibilidade"));
            this.valIssSuspensaoExigibilidade.NullValueText = "-";

            // xrlHdr_IssNumProcessoSuspensao
            this.xrlHdr_IssNumProcessoSuspensao.Name = "xrlHdr_IssNumProcessoSuspensao";
            this.xrlHdr_IssNumProcessoSuspensao.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 642.126F);
            this.xrlHdr_IssNumProcessoSuspensao.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssNumProcessoSuspensao.Text = "Número Processo Suspensão";
            this.xrlHdr_IssNumProcessoSuspensao.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IssNumProcessoSuspensao.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IssNumProcessoSuspensao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssNumProcessoSuspensao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssNumProcessoSuspensao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        }
    }
}
