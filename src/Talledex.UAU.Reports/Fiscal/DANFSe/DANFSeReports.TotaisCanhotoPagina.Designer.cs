namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    public partial class DANFSeReports
    {
        private void InitializeComponentPart9()
        {
            this.xrlTitBlocoTotaisAprox.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
            this.xrlTitBlocoTotaisAprox.CanGrow = false;
            this.xrlTitBlocoTotaisAprox.CanShrink = false;
            this.xrlTitBlocoTotaisAprox.StylePriority.UseFont = false;
            this.xrlTitBlocoTotaisAprox.StylePriority.UseForeColor = false;
            this.xrlTitBlocoTotaisAprox.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoTotaisAprox.StylePriority.UseBorders = false;
            this.xrlTitBlocoTotaisAprox.StylePriority.UseBackColor = false;
            this.xrlTitBlocoTotaisAprox.StylePriority.UsePadding = false;

            this.xrlHdr_TotaisFederais.Name = "xrlHdr_TotaisFederais";
            this.xrlHdr_TotaisFederais.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 988.5827F);
            this.xrlHdr_TotaisFederais.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_TotaisFederais.Text = "Tributos Federais";
            this.xrlHdr_TotaisFederais.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotaisFederais.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotaisFederais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotaisFederais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotaisFederais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotaisFederais.CanGrow = false;
            this.xrlHdr_TotaisFederais.CanShrink = false;
            this.xrlHdr_TotaisFederais.StylePriority.UseFont = false;
            this.xrlHdr_TotaisFederais.StylePriority.UseForeColor = false;
            this.xrlHdr_TotaisFederais.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotaisFederais.StylePriority.UseBorders = false;
            this.xrlHdr_TotaisFederais.StylePriority.UsePadding = false;

            this.valTotaisFederais.Name = "valTotaisFederais";
            this.valTotaisFederais.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 998.8189F);
            this.valTotaisFederais.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valTotaisFederais.Text = "";
            this.valTotaisFederais.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotaisFederais.ForeColor = System.Drawing.Color.Black;
            this.valTotaisFederais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotaisFederais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotaisFederais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotaisFederais.CanGrow = false;
            this.valTotaisFederais.CanShrink = false;
            this.valTotaisFederais.StylePriority.UseFont = false;
            this.valTotaisFederais.StylePriority.UseForeColor = false;
            this.valTotaisFederais.StylePriority.UseTextAlignment = false;
            this.valTotaisFederais.StylePriority.UseBorders = false;
            this.valTotaisFederais.StylePriority.UsePadding = false;
            this.valTotaisFederais.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotaisFederais", "R$ {0}"));
            this.valTotaisFederais.NullValueText = "R$ -";

            this.xrlHdr_TotaisEstaduais.Name = "xrlHdr_TotaisEstaduais";
            this.xrlHdr_TotaisEstaduais.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 988.5827F);
            this.xrlHdr_TotaisEstaduais.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_TotaisEstaduais.Text = "Tributos Estaduais";
            this.xrlHdr_TotaisEstaduais.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotaisEstaduais.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotaisEstaduais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotaisEstaduais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotaisEstaduais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotaisEstaduais.CanGrow = false;
            this.xrlHdr_TotaisEstaduais.CanShrink = false;
            this.xrlHdr_TotaisEstaduais.StylePriority.UseFont = false;
            this.xrlHdr_TotaisEstaduais.StylePriority.UseForeColor = false;
            this.xrlHdr_TotaisEstaduais.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotaisEstaduais.StylePriority.UseBorders = false;
            this.xrlHdr_TotaisEstaduais.StylePriority.UsePadding = false;

            this.valTotaisEstaduais.Name = "valTotaisEstaduais";
            this.valTotaisEstaduais.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 998.8189F);
            this.valTotaisEstaduais.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valTotaisEstaduais.Text = "";
            this.valTotaisEstaduais.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotaisEstaduais.ForeColor = System.Drawing.Color.Black;
            this.valTotaisEstaduais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotaisEstaduais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotaisEstaduais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotaisEstaduais.CanGrow = false;
            this.valTotaisEstaduais.CanShrink = false;
            this.valTotaisEstaduais.StylePriority.UseFont = false;
            this.valTotaisEstaduais.StylePriority.UseForeColor = false;
            this.valTotaisEstaduais.StylePriority.UseTextAlignment = false;
            this.valTotaisEstaduais.StylePriority.UseBorders = false;
            this.valTotaisEstaduais.StylePriority.UsePadding = false;
            this.valTotaisEstaduais.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotaisEstaduais", "R$ {0}"));
            this.valTotaisEstaduais.NullValueText = "R$ -";

            this.xrlHdr_TotaisMunicipais.Name = "xrlHdr_TotaisMunicipais";
            this.xrlHdr_TotaisMunicipais.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 988.5827F);
            this.xrlHdr_TotaisMunicipais.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_TotaisMunicipais.Text = "Tributos Municipais";
            this.xrlHdr_TotaisMunicipais.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TotaisMunicipais.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TotaisMunicipais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TotaisMunicipais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TotaisMunicipais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TotaisMunicipais.CanGrow = false;
            this.xrlHdr_TotaisMunicipais.CanShrink = false;
            this.xrlHdr_TotaisMunicipais.StylePriority.UseFont = false;
            this.xrlHdr_TotaisMunicipais.StylePriority.UseForeColor = false;
            this.xrlHdr_TotaisMunicipais.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TotaisMunicipais.StylePriority.UseBorders = false;
            this.xrlHdr_TotaisMunicipais.StylePriority.UsePadding = false;

            this.valTotaisMunicipais.Name = "valTotaisMunicipais";
            this.valTotaisMunicipais.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 998.8189F);
            this.valTotaisMunicipais.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valTotaisMunicipais.Text = "";
            this.valTotaisMunicipais.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valTotaisMunicipais.ForeColor = System.Drawing.Color.Black;
            this.valTotaisMunicipais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valTotaisMunicipais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTotaisMunicipais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTotaisMunicipais.CanGrow = false;
            this.valTotaisMunicipais.CanShrink = false;
            this.valTotaisMunicipais.StylePriority.UseFont = false;
            this.valTotaisMunicipais.StylePriority.UseForeColor = false;
            this.valTotaisMunicipais.StylePriority.UseTextAlignment = false;
            this.valTotaisMunicipais.StylePriority.UseBorders = false;
            this.valTotaisMunicipais.StylePriority.UsePadding = false;
            this.valTotaisMunicipais.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TotaisMunicipais", "R$ {0}"));
            this.valTotaisMunicipais.NullValueText = "R$ -";

            this.xrlBlocoInfoComp.Name = "xrlBlocoInfoComp";
            this.xrlBlocoInfoComp.LocationFloat = new DevExpress.Utils.PointFloat(0F, 1012.5985F);
            this.xrlBlocoInfoComp.SizeF = new System.Drawing.SizeF(811.0236F, 89.3701F);
            this.xrlBlocoInfoComp.Text = "";
            this.xrlBlocoInfoComp.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoInfoComp.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoInfoComp.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrlBlocoInfoComp.BorderWidth = 0.5F;
            this.xrlBlocoInfoComp.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoInfoComp.CanGrow = false;
            this.xrlBlocoInfoComp.CanShrink = false;
            this.xrlBlocoInfoComp.StylePriority.UseForeColor = false;
            this.xrlBlocoInfoComp.StylePriority.UseBorders = false;
            this.xrlBlocoInfoComp.StylePriority.UseBorderWidth = false;
            this.xrlBlocoInfoComp.StylePriority.UseBorderColor = false;
            this.xrlBlocoInfoComp.StylePriority.UseBackColor = false;

            this.xrlTitBlocoInfoComp.Name = "xrlTitBlocoInfoComp";
            this.xrlTitBlocoInfoComp.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 1014.567F);
            this.xrlTitBlocoInfoComp.SizeF = new System.Drawing.SizeF(803.1496F, 13.7795F);
            this.xrlTitBlocoInfoComp.Text = "INFORMAÇÕES COMPLEMENTARES";
            this.xrlTitBlocoInfoComp.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.xrlTitBlocoInfoComp.ForeColor = System.Drawing.Color.Black;
            this.xrlTitBlocoInfoComp.BackColor = System.Drawing.Color.Transparent;
            this.xrlTitBlocoInfoComp.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlTitBlocoInfoComp.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitBlocoInfoComp.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlTitBlocoInfoComp.CanGrow = false;
            this.xrlTitBlocoInfoComp.CanShrink = false;
            this.xrlTitBlocoInfoComp.StylePriority.UseFont = false;
            this.xrlTitBlocoInfoComp.StylePriority.UseForeColor = false;
            this.xrlTitBlocoInfoComp.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoInfoComp.StylePriority.UseBorders = false;
            this.xrlTitBlocoInfoComp.StylePriority.UseBackColor = false;
            this.xrlTitBlocoInfoComp.StylePriority.UsePadding = false;

            this.lblInformacoesComplementares.Name = "lblInformacoesComplementares";
            this.lblInformacoesComplementares.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 1028.3466F);
            this.lblInformacoesComplementares.SizeF = new System.Drawing.SizeF(803.1496F, 69.685F);
            this.lblInformacoesComplementares.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F, System.Drawing.FontStyle.Regular);
            this.lblInformacoesComplementares.ForeColor = System.Drawing.Color.Black;
            this.lblInformacoesComplementares.BackColor = System.Drawing.Color.Transparent;
            this.lblInformacoesComplementares.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.lblInformacoesComplementares.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.lblInformacoesComplementares.Multiline = true;
            this.lblInformacoesComplementares.WordWrap = true;
            this.lblInformacoesComplementares.CanGrow = false;
            this.lblInformacoesComplementares.CanShrink = false;
            this.lblInformacoesComplementares.StylePriority.UseFont = false;
            this.lblInformacoesComplementares.StylePriority.UseForeColor = false;
            this.lblInformacoesComplementares.StylePriority.UseTextAlignment = false;
            this.lblInformacoesComplementares.StylePriority.UseBorders = false;
            this.lblInformacoesComplementares.StylePriority.UseBackColor = false;
            this.lblInformacoesComplementares.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "InformacoesComplementares"));
            this.lblInformacoesComplementares.NullValueText = "-";

            this.xrlBlocoCanhoto.Name = "xrlBlocoCanhoto";
            this.xrlBlocoCanhoto.LocationFloat = new DevExpress.Utils.PointFloat(5.9055F, 1101.9685F);
            this.xrlBlocoCanhoto.SizeF = new System.Drawing.SizeF(799.2126F, 31.1024F);
            this.xrlBlocoCanhoto.Text = "";
            this.xrlBlocoCanhoto.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoCanhoto.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoCanhoto.Borders = DevExpress.XtraPrinting.BorderSide.All;
            this.xrlBlocoCanhoto.BorderWidth = 1F;
            this.xrlBlocoCanhoto.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoCanhoto.CanGrow = false;
            this.xrlBlocoCanhoto.CanShrink = false;
            this.xrlBlocoCanhoto.StylePriority.UseForeColor = false;
            this.xrlBlocoCanhoto.StylePriority.UseBorders = false;
            this.xrlBlocoCanhoto.StylePriority.UseBorderWidth = false;
            this.xrlBlocoCanhoto.StylePriority.UseBorderColor = false;
            this.xrlBlocoCanhoto.StylePriority.UseBackColor = false;

            this.xrlCanhotoDiv1.Name = "xrlCanhotoDiv1";
            this.xrlCanhotoDiv1.LocationFloat = new DevExpress.Utils.PointFloat(245.6693F, 1101.9685F);
            this.xrlCanhotoDiv1.SizeF = new System.Drawing.SizeF(0.7874F, 31.1024F);
            this.xrlCanhotoDiv1.Text = "";
            this.xrlCanhotoDiv1.ForeColor = System.Drawing.Color.Black;
            this.xrlCanhotoDiv1.BackColor = System.Drawing.Color.Transparent;
            this.xrlCanhotoDiv1.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.xrlCanhotoDiv1.BorderWidth = 0.5F;
            this.xrlCanhotoDiv1.BorderColor = System.Drawing.Color.Black;
            this.xrlCanhotoDiv1.CanGrow = false;
            this.xrlCanhotoDiv1.CanShrink = false;
            this.xrlCanhotoDiv1.StylePriority.UseForeColor = false;
            this.xrlCanhotoDiv1.StylePriority.UseBorders = false;
            this.xrlCanhotoDiv1.StylePriority.UseBorderWidth = false;
            this.xrlCanhotoDiv1.StylePriority.UseBorderColor = false;
            this.xrlCanhotoDiv1.StylePriority.UseBackColor = false;

            this.xrlCanhotoDiv2.Name = "xrlCanhotoDiv2";
            this.xrlCanhotoDiv2.LocationFloat = new DevExpress.Utils.PointFloat(485.4331F, 1101.9685F);
            this.xrlCanhotoDiv2.SizeF = new System.Drawing.SizeF(0.7874F, 31.1024F);
            this.xrlCanhotoDiv2.Text = "";
            this.xrlCanhotoDiv2.ForeColor = System.Drawing.Color.Black;
            this.xrlCanhotoDiv2.BackColor = System.Drawing.Color.Transparent;
            this.xrlCanhotoDiv2.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.xrlCanhotoDiv2.BorderWidth = 0.5F;
            this.xrlCanhotoDiv2.BorderColor = System.Drawing.Color.Black;
            this.xrlCanhotoDiv2.CanGrow = false;
            this.xrlCanhotoDiv2.CanShrink = false;
            this.xrlCanhotoDiv2.StylePriority.UseForeColor = false;
            this.xrlCanhotoDiv2.StylePriority.UseBorders = false;
            this.xrlCanhotoDiv2.StylePriority.UseBorderWidth = false;
            this.xrlCanhotoDiv2.StylePriority.UseBorderColor = false;
            this.xrlCanhotoDiv2.StylePriority.UseBackColor = false;

            this.lblCanhotoData.Name = "lblCanhotoData";
            this.lblCanhotoData.LocationFloat = new DevExpress.Utils.PointFloat(9.8425F, 1102.7559F);
            this.lblCanhotoData.SizeF = new System.Drawing.SizeF(231.8898F, 11.0236F);
            this.lblCanhotoData.Text = "DATA CIENTIFICAÇÃO:";
            this.lblCanhotoData.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.lblCanhotoData.ForeColor = System.Drawing.Color.Black;
            this.lblCanhotoData.BackColor = System.Drawing.Color.Transparent;
            this.lblCanhotoData.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.lblCanhotoData.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.lblCanhotoData.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.lblCanhotoData.CanGrow = false;
            this.lblCanhotoData.CanShrink = false;
            this.lblCanhotoData.StylePriority.UseFont = false;
            this.lblCanhotoData.StylePriority.UseForeColor = false;
            this.lblCanhotoData.StylePriority.UseTextAlignment = false;
            this.lblCanhotoData.StylePriority.UseBorders = false;
            this.lblCanhotoData.StylePriority.UseBackColor = false;
            this.lblCanhotoData.StylePriority.UsePadding = false;

            this.lblCanhotoAssinatura.Name = "lblCanhotoAssinatura";
            this.lblCanhotoAssinatura.LocationFloat = new DevExpress.Utils.PointFloat(249.6063F, 1102.7559F);
            this.lblCanhotoAssinatura.SizeF = new System.Drawing.SizeF(231.8898F, 11.0236F);
            this.lblCanhotoAssinatura.Text = "IDENTIFICAÇÃO E ASSINATURA";
            this.lblCanhotoAssinatura.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.lblCanhotoAssinatura.ForeColor = System.Drawing.Color.Black;
            this.lblCanhotoAssinatura.BackColor = System.Drawing.Color.Transparent;
            this.lblCanhotoAssinatura.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.lblCanhotoAssinatura.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.lblCanhotoAssinatura.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.lblCanhotoAssinatura.CanGrow = false;
            this.lblCanhotoAssinatura.CanShrink = false;
            this.lblCanhotoAssinatura.StylePriority.UseFont = false;
            this.lblCanhotoAssinatura.StylePriority.UseForeColor = false;
            this.lblCanhotoAssinatura.StylePriority.UseTextAlignment = false;
            this.lblCanhotoAssinatura.StylePriority.UseBorders = false;
            this.lblCanhotoAssinatura.StylePriority.UseBackColor = false;
            this.lblCanhotoAssinatura.StylePriority.UsePadding = false;

            this.lblCanhotoChaveTit.Name = "lblCanhotoChaveTit";
            this.lblCanhotoChaveTit.LocationFloat = new DevExpress.Utils.PointFloat(489.3701F, 1102.7559F);
            this.lblCanhotoChaveTit.SizeF = new System.Drawing.SizeF(311.811F, 11.0236F);
            this.lblCanhotoChaveTit.Text = "Nº NFS-e / CHAVE NFS-e";
            this.lblCanhotoChaveTit.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.lblCanhotoChaveTit.ForeColor = System.Drawing.Color.Black;
            this.lblCanhotoChaveTit.BackColor = System.Drawing.Color.Transparent;
            this.lblCanhotoChaveTit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.lblCanhotoChaveTit.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.lblCanhotoChaveTit.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.lblCanhotoChaveTit.CanGrow = false;
            this.lblCanhotoChaveTit.CanShrink = false;
            this.lblCanhotoChaveTit.StylePriority.UseFont = false;
            this.lblCanhotoChaveTit.StylePriority.UseForeColor = false;
            this.lblCanhotoChaveTit.StylePriority.UseTextAlignment = false;
            this.lblCanhotoChaveTit.StylePriority.UseBorders = false;
            this.lblCanhotoChaveTit.StylePriority.UseBackColor = false;
            this.lblCanhotoChaveTit.StylePriority.UsePadding = false;

            this.valCanhotoChave.Name = "valCanhotoChave";
            this.valCanhotoChave.LocationFloat = new DevExpress.Utils.PointFloat(489.3701F, 1114.567F);
            this.valCanhotoChave.SizeF = new System.Drawing.SizeF(311.811F, 16.9291F);
            this.valCanhotoChave.Text = "";
            this.valCanhotoChave.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valCanhotoChave.ForeColor = System.Drawing.Color.Black;
            this.valCanhotoChave.BackColor = System.Drawing.Color.Transparent;
            this.valCanhotoChave.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valCanhotoChave.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valCanhotoChave.CanGrow = false;
            this.valCanhotoChave.CanShrink = false;
            this.valCanhotoChave.StylePriority.UseFont = false;
            this.valCanhotoChave.StylePriority.UseForeColor = false;
            this.valCanhotoChave.StylePriority.UseBorders = false;
            this.valCanhotoChave.StylePriority.UseBackColor = false;
            this.valCanhotoChave.StylePriority.UsePadding = false;
            this.valCanhotoChave.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "CanhotoNumeroChave"));
            this.valCanhotoChave.NullValueText = "-";

            this.xrlBordaExterna.Name = "xrlBordaExterna";
            this.xrlBordaExterna.LocationFloat = new DevExpress.Utils.PointFloat(0F, 0F);
            this.xrlBordaExterna.SizeF = new System.Drawing.SizeF(811.0236F, 1152.7559F);
            this.xrlBordaExterna.Text = "";
            this.xrlBordaExterna.ForeColor = System.Drawing.Color.Black;
            this.xrlBordaExterna.BackColor = System.Drawing.Color.Transparent;
            this.xrlBordaExterna.Borders = DevExpress.XtraPrinting.BorderSide.All;
            this.xrlBordaExterna.BorderWidth = 1F;
            this.xrlBordaExterna.BorderColor = System.Drawing.Color.Black;
            this.xrlBordaExterna.CanGrow = false;
            this.xrlBordaExterna.CanShrink = false;
            this.xrlBordaExterna.StylePriority.UseForeColor = false;
            this.xrlBordaExterna.StylePriority.UseBorders = false;
            this.xrlBordaExterna.StylePriority.UseBorderWidth = false;
            this.xrlBordaExterna.StylePriority.UseBorderColor = false;
            this.xrlBordaExterna.StylePriority.UseBackColor = false;

            this.Detalhes.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
                this.xrlBlocoCabecalho, this.xrcLogo, this.xrlBordHdrLogo, this.xrlBordHdrTitulo, this.xrlTitDANFSe, this.xrlSubtitDANFSe, this.lblHomologacao, this.xrlBordHdrMunic, this.lblMunicipio,
                this.lblAmbienteCabecalho, this.xrlHdr_ChaveAcesso, this.valChaveAcesso, this.xrlHdr_NumeroNFSe, this.valNumeroNFSe, this.xrlHdr_CompetenciaNFSe, this.valCompetenciaNFSe,
                this.xrlHdr_DataHoraEmissaoNFSe, this.valDataHoraEmissaoNFSe, this.xrlHdr_NumeroDPS, this.valNumeroDPS, this.xrlHdr_SerieDPS, this.valSerieDPS,
                this.xrlHdr_DataHoraEmissaoDPS, this.valDataHoraEmissaoDPS, this.xrlBord_EmitenteTipo, this.xrlHdr_EmitenteTipo, this.valEmitenteTipo,
                this.xrlHdr_SituacaoTexto, this.valSituacaoTexto, this.xrlHdr_Finalidade, this.valFinalidade, this.xrcQrCode, this.lblAutenticidade, this.xrlBlocoEmitente,
                this.xrlTitBlocoEmitente, this.xrlHdr_PrestCpfCnpjNif, this.valPrestCpfCnpjNif, this.xrlHdr_PrestInscricaoMunicipal, this.valPrestInscricaoMunicipal,
                this.xrlHdr_PrestTelefone, this.valPrestTelefone, this.xrlHdr_PrestNome, this.valPrestNome, this.xrlHdr_PrestMunicipio, this.valPrestMunicipio,
                this.xrlHdr_PrestCEP, this.valPrestCEP, this.xrlHdr_PrestEndereco, this.valPrestEndereco, this.xrlHdr_PrestEmail, this.valPrestEmail,
                this.xrlHdr_PrestSimplesNacional, this.valPrestSimplesNacional, this.xrlHdr_PrestRegimeApuracaoSN, this.valPrestRegimeApuracaoSN, this.xrlBlocoTomador,
                this.xrlTitBlocoTomador, this.xrlHdr_TomaCpfCnpjNif, this.valTomaCpfCnpjNif, this.xrlHdr_TomaInscricaoMunicipal, this.valTomaInscricaoMunicipal,
                this.xrlHdr_TomaTelefone, this.valTomaTelefone, this.xrlHdr_TomaNome, this.valTomaNome, this.xrlHdr_TomaMunicipio, this.valTomaMunicipio,
                this.xrlHdr_TomaCEP, this.valTomaCEP, this.xrlHdr_TomaEndereco, this.valTomaEndereco, this.xrlHdr_TomaEmail, this.valTomaEmail, 
                this.lblTomadorMsg, this.xrlBlocoDestinatario,
                this.xrlTitBlocoDestinatario, this.xrlHdr_DestCpfCnpjNif, this.valDestCpfCnpjNif, this.xrlHdr_DestTelefone, this.valDestTelefone,
                this.xrlHdr_DestNome, this.valDestNome, this.xrlHdr_DestMunicipio, this.valDestMunicipio, this.xrlHdr_DestCEP, this.valDestCEP,
                this.xrlHdr_DestEndereco, this.valDestEndereco, this.xrlHdr_DestEmail, this.valDestEmail, this.lblDestinatarioMsg,
                this.xrlBlocoIntermediario, this.xrlTitBlocoIntermediario, this.xrlHdr_IntermCpfCnpjNif, this.valIntermCpfCnpjNif,
                this.xrlHdr_IntermInscricaoMunicipal, this.valIntermInscricaoMunicipal, this.xrlHdr_IntermTelefone, this.valIntermTelefone,
                this.xrlHdr_IntermNome, this.valIntermNome, this.xrlHdr_IntermMunicipio, this.valIntermMunicipio, this.xrlHdr_IntermCEP, this.valIntermCEP,
                this.xrlHdr_IntermEndereco, this.valIntermEndereco, this.xrlHdr_IntermEmail, this.valIntermEmail, this.lblIntermediarioMsg,
                this.xrlBlocoServico, this.xrlTitBlocoServico, this.xrlHdr_ServCodTributacaoNacional, this.valServCodTributacaoNacional, this.xrlHdr_ServCodigoNBS,
                this.valServCodigoNBS, this.xrlHdr_ServLocalPrestacao, this.valServLocalPrestacao, this.valServDescricaoTributacao, this.xrlHdr_ServDescricaoServico,
                this.valServDescricaoServico, this.xrlBlocoTribMun, this.xrlTitBlocoTribMun, this.xrlHdr_IssTipoTributacao, this.valIssTipoTributacao,
                this.xrlHdr_IssMunicipioIncidencia, this.valIssMunicipioIncidencia, this.xrlHdr_IssRegimeEspecial, this.valIssRegimeEspecial,
                this.xrlHdr_IssTipoImunidade, this.valIssTipoImunidade, this.xrlHdr_IssSuspensaoExigibilidade, this.valIssSuspensaoExigibilidade,
                this.xrlHdr_IssNumProcessoSuspensao, this.valIssNumProcessoSuspensao, this.xrlHdr_IssBeneficioMunicipal, this.valIssBeneficioMunicipal,
                this.xrlHdr_IssCalculoBM, this.valIssCalculoBM, this.xrlHdr_IssTotalDeducoes, this.valIssTotalDeducoes, this.xrlHdr_IssDescontoIncondicionado,
                this.valIssDescontoIncondicionado, this.xrlHdr_IssBaseCalculo, this.valIssBaseCalculo, this.xrlHdr_IssAliquota, this.valIssAliquota,
                this.xrlHdr_IssRetencao, this.valIssRetencao, this.xrlHdr_IssApurado, this.valIssApurado, this.lblIssqnMsg, this.xrlBlocoTribFed, this.xrlTitBlocoTribFed,
                this.xrlHdr_FedIRRF, this.valFedIRRF, this.xrlHdr_FedContribPrevidenciaria, this.valFedContribPrevidenciaria, this.xrlHdr_FedContribSociais,
                this.valFedContribSociais, this.xrlHdr_FedPisDebito, this.valFedPisDebito, this.xrlHdr_FedCofinsDebito, this.valFedCofinsDebito,
                this.xrlHdr_FedDescricaoContribSociais, this.valFedDescricaoContribSociais, this.xrlBlocoIbsCbs, this.xrlTitBlocoIbsCbs,
                this.xrlHdr_IbsCstClassTrib, this.valIbsCstClassTrib, this.xrlHdr_IbsIndOpCombo, this.valIbsIndOpCombo, this.xrlHdr_IbsExclusoesReducoes,
                this.valIbsExclusoesReducoes, this.xrlHdr_IbsBaseCalculoApos, this.valIbsBaseCalculoApos, this.xrlHdr_IbsRedAliqCombo, this.valIbsRedAliqCombo,
                this.xrlHdr_IbsAliqEstadualMun, this.valIbsAliqEstadualMun, this.xrlHdr_IbsAliqEfetMun, this.valIbsAliqEfetMun, this.xrlHdr_IbsValorApuradoMun,
                this.valIbsValorApuradoMun, this.xrlHdr_IbsAliqEfetivaEst, this.valIbsAliqEfetivaEst, this.xrlHdr_IbsValorApuradoEst, this.valIbsValorApuradoEst,
                this.xrlHdr_IbsValorTotalApurado, this.valIbsValorTotalApurado, this.xrlHdr_CbsAliquota, this.valCbsAliquota, this.xrlHdr_CbsAliqEfetiva,
                this.valCbsAliqEfetiva, this.xrlHdr_CbsValorTotalApurado, this.valCbsValorTotalApurado, this.xrlBlocoValorTotal, this.xrlTitBlocoValorTotal,
                this.xrlHdr_TotValorServico, this.valTotValorServico, this.xrlHdr_TotDescontoIncondicionado, this.valTotDescontoIncondicionado,
                this.xrlHdr_TotDescontoCondicionado, this.valTotDescontoCondicionado, this.xrlHdr_TotRetencoesTotais, this.valTotRetencoesTotais,
                this.xrlHdr_TotValorLiquido, this.valTotValorLiquido, this.xrlHdr_TotIBSCBS,
                this.valTotIBSCBS,
                this.xrlBord_TotValorLiquidoComIBSCBS, this.xrlHdr_TotValorLiquidoComIBSCBS,
                this.valTotValorLiquidoComIBSCBS,
                this.xrlBlocoTotaisAprox, this.xrlTitBlocoTotaisAprox,
                this.xrlHdr_TotaisFederais, this.valTotaisFederais,
                this.xrlHdr_TotaisEstaduais, this.valTotaisEstaduais,
                this.xrlHdr_TotaisMunicipais, this.valTotaisMunicipais,
                this.xrlBlocoInfoComp, this.xrlTitBlocoInfoComp, this.lblInformacoesComplementares,
                this.xrlBlocoCanhoto, this.xrlCanhotoDiv1, this.xrlCanhotoDiv2,
                this.lblCanhotoData, this.lblCanhotoAssinatura, this.lblCanhotoChaveTit, this.valCanhotoChave,
                this.xrlBordaExterna
            });

            this.xrlBordHdrLogo.SendToBack();
            this.xrlBordHdrTitulo.SendToBack();
            this.xrlBordHdrMunic.SendToBack();
            this.xrlBord_EmitenteTipo.SendToBack();
            this.xrlTitBlocoEmitente.SendToBack();
            this.xrlTitBlocoTomador.SendToBack();
            this.xrlTitBlocoDestinatario.SendToBack();
            this.xrlTitBlocoIntermediario.SendToBack();
            this.xrlTitBlocoServico.SendToBack();
            this.xrlTitBlocoTribMun.SendToBack();
            this.xrlTitBlocoTribFed.SendToBack();
            this.xrlTitBlocoIbsCbs.SendToBack();
            this.xrlTitBlocoValorTotal.SendToBack();
            this.xrlBord_TotValorLiquidoComIBSCBS.SendToBack();
            this.xrlTitBlocoTotaisAprox.SendToBack();


            this.Detalhes.HeightF = 1152.7559F;
            this.Detalhes.CanGrow = false;
            this.Detalhes.CanShrink = false;
            this.Detalhes.KeepTogether = true;
            this.Detalhes.Name = "Detalhes";

            this.Cabecario.HeightF = 0F;
            this.Cabecario.Controls.Clear(); // sem cabeçalho!

            this.FimPagina.HeightF = 0F;
            this.Rodape.HeightF = 0F;
            this.Rodape.Controls.Clear(); // sem rodapé!

            this.PaperKind = System.Drawing.Printing.PaperKind.A4;
            this.PageWidth = 827;
            this.PageHeight = 1169;
            this.Landscape = false;
            this.Margins = new System.Drawing.Printing.Margins(8, 8, 8, 8);
            this.UAUDataSource.DataSource = typeof(Talledex.UAU.Reports.Fiscal.DANFSe.Models.DANFSeModelReport);
            this.DataSource = this.UAUDataSource;
            this.Version = "17.1";
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }
    }
}
