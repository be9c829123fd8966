namespace Talledex.UAU.Reports.Fiscal.DANFSe {
    public partial class DANFSeReports : Talledex.UAU.Reports.Core.BaseReports.UAUReportsObject {

        private void InitializeComponentPart7()
        {
            //
            // valFedPisDebito
            //
            this.valFedPisDebito.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valFedPisDebito.Text = "";
            this.valFedPisDebito.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valFedPisDebito.ForeColor = System.Drawing.Color.Black;
            this.valFedPisDebito.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valFedPisDebito.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valFedPisDebito.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valFedPisDebito.CanGrow = false;
            this.valFedPisDebito.CanShrink = false;
            this.valFedPisDebito.StylePriority.UseFont = false;
            this.valFedPisDebito.StylePriority.UseForeColor = false;
            this.valFedPisDebito.StylePriority.UseTextAlignment = false;
            this.valFedPisDebito.StylePriority.UseBorders = false;
            this.valFedPisDebito.StylePriority.UsePadding = false;
            this.valFedPisDebito.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "FedPisDebito", "R$ {0}"));
            this.valFedPisDebito.NullValueText = "R$ -";

            //
            // xrlHdr_FedCofinsDebito
            //
            this.xrlHdr_FedCofinsDebito.Name = "xrlHdr_FedCofinsDebito";
            this.xrlHdr_FedCofinsDebito.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 768.1103F);
            this.xrlHdr_FedCofinsDebito.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_FedCofinsDebito.Text = "COFINS - Débito Apuração Própria";
            this.xrlHdr_FedCofinsDebito.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_FedCofinsDebito.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_FedCofinsDebito.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_FedCofinsDebito.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_FedCofinsDebito.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_FedCofinsDebito.CanGrow = false;
            this.xrlHdr_FedCofinsDebito.CanShrink = false;
            this.xrlHdr_FedCofinsDebito.StylePriority.UseFont = false;
            this.xrlHdr_FedCofinsDebito.StylePriority.UseForeColor = false;
            this.xrlHdr_FedCofinsDebito.StylePriority.UseTextAlignment = false;
            this.xrlHdr_FedCofinsDebito.StylePriority.UseBorders = false;
            this.xrlHdr_FedCofinsDebito.StylePriority.UsePadding = false;

            //
            // valFedCofinsDebito
            //
            this.valFedCofinsDebito.Name = "valFedCofinsDebito";
            this.valFedCofinsDebito.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 778.3465F);
            this.valFedCofinsDebito.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valFedCofinsDebito.Text = "";
            this.valFedCofinsDebito.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valFedCofinsDebito.ForeColor = System.Drawing.Color.Black;
            this.valFedCofinsDebito.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valFedCofinsDebito.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valFedCofinsDebito.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valFedCofinsDebito.CanGrow = false;
            this.valFedCofinsDebito.CanShrink = false;
            this.valFedCofinsDebito.StylePriority.UseFont = false;
            this.valFedCofinsDebito.StylePriority.UseForeColor = false;
            this.valFedCofinsDebito.StylePriority.UseTextAlignment = false;
            this.valFedCofinsDebito.StylePriority.UseBorders = false;
            this.valFedCofinsDebito.StylePriority.UsePadding = false;
            this.valFedCofinsDebito.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "FedCofinsDebito", "R$ {0}"));
            this.valFedCofinsDebito.NullValueText = "R$ -";

            //
            // xrlHdr_FedDescricaoContribSociais
            //
            this.xrlHdr_FedDescricaoContribSociais.Name = "xrlHdr_FedDescricaoContribSociais";
            this.xrlHdr_FedDescricaoContribSociais.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 768.1103F);
            this.xrlHdr_FedDescricaoContribSociais.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_FedDescricaoContribSociais.Text = "Descrição Contrib. Sociais - Retidas";
            this.xrlHdr_FedDescricaoContribSociais.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_FedDescricaoContribSociais.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_FedDescricaoContribSociais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_FedDescricaoContribSociais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_FedDescricaoContribSociais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_FedDescricaoContribSociais.CanGrow = false;
            this.xrlHdr_FedDescricaoContribSociais.CanShrink = false;
            this.xrlHdr_FedDescricaoContribSociais.StylePriority.UseFont = false;
            this.xrlHdr_FedDescricaoContribSociais.StylePriority.UseForeColor = false;
            this.xrlHdr_FedDescricaoContribSociais.StylePriority.UseTextAlignment = false;
            this.xrlHdr_FedDescricaoContribSociais.StylePriority.UseBorders = false;
            this.xrlHdr_FedDescricaoContribSociais.StylePriority.UsePadding = false;

            //
            // valFedDescricaoContribSociais
            //
            this.valFedDescricaoContribSociais.Name = "valFedDescricaoContribSociais";
            this.valFedDescricaoContribSociais.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 778.3465F);
            this.valFedDescricaoContribSociais.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valFedDescricaoContribSociais.Text = "";
            this.valFedDescricaoContribSociais.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valFedDescricaoContribSociais.ForeColor = System.Drawing.Color.Black;
            this.valFedDescricaoContribSociais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valFedDescricaoContribSociais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valFedDescricaoContribSociais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valFedDescricaoContribSociais.CanGrow = false;
            this.valFedDescricaoContribSociais.CanShrink = false;
            this.valFedDescricaoContribSociais.StylePriority.UseFont = false;
            this.valFedDescricaoContribSociais.StylePriority.UseForeColor = false;
            this.valFedDescricaoContribSociais.StylePriority.UseTextAlignment = false;
            this.valFedDescricaoContribSociais.StylePriority.UseBorders = false;
            this.valFedDescricaoContribSociais.StylePriority.UsePadding = false;
            this.valFedDescricaoContribSociais.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "FedDescricaoContribSociais"));
            this.valFedDescricaoContribSociais.NullValueText = "-";

            // 
            // xrlBlocoIbsCbs
            // 
            this.xrlBlocoIbsCbs.Name = "xrlBlocoIbsCbs";
            this.xrlBlocoIbsCbs.LocationFloat = new DevExpress.Utils.PointFloat(0F, 798.0315F);
            this.xrlBlocoIbsCbs.SizeF = new System.Drawing.SizeF(811.0236F, 125.9843F);
            this.xrlBlocoIbsCbs.Text = "";
            this.xrlBlocoIbsCbs.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoIbsCbs.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoIbsCbs.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoIbsCbs.BorderWidth = 0.5F;
            this.xrlBlocoIbsCbs.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoIbsCbs.CanGrow = false;
            this.xrlBlocoIbsCbs.CanShrink = false;
            this.xrlBlocoIbsCbs.StylePriority.UseForeColor = false;
            this.xrlBlocoIbsCbs.StylePriority.UseBorders = false;
            this.xrlBlocoIbsCbs.StylePriority.UseBorderWidth = false;
            this.xrlBlocoIbsCbs.StylePriority.UseBorderColor = false;
            this.xrlBlocoIbsCbs.StylePriority.UseBackColor = false;

            // 
            // xrlTitBlocoIbsCbs
            // 
            this.xrlTitBlocoIbsCbs.Name = "xrlTitBlocoIbsCbs";
            this.xrlTitBlocoIbsCbs.LocationFloat = new DevExpress.Utils.PointFloat(0F, 798.0315F);
            this.xrlTitBlocoIbsCbs.SizeF = new System.Drawing.SizeF(202.7559F, 25.5906F);
            this.xrlTitBlocoIbsCbs.Text = "TRIBUTAÇÃO IBS / CBS";
            this.xrlTitBlocoIbsCbs.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.xrlTitBlocoIbsCbs.ForeColor = System.Drawing.Color.Black;
            this.xrlTitBlocoIbsCbs.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(242)))), ((int)(((byte)(242)))));
            this.xrlTitBlocoIbsCbs.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrlTitBlocoIbsCbs.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitBlocoIbsCbs.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
            this.xrlTitBlocoIbsCbs.CanGrow = false;
            this.xrlTitBlocoIbsCbs.CanShrink = false;
            this.xrlTitBlocoIbsCbs.StylePriority.UseFont = false;
            this.xrlTitBlocoIbsCbs.StylePriority.UseForeColor = false;
            this.xrlTitBlocoIbsCbs.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoIbsCbs.StylePriority.UseBorders = false;
            this.xrlTitBlocoIbsCbs.StylePriority.UseBackColor = false;
            this.xrlTitBlocoIbsCbs.StylePriority.UsePadding = false;

            // 
            // xrlHdr_IbsCstClassTrib
            // 
            this.xrlHdr_IbsCstClassTrib.Name = "xrlHdr_IbsCstClassTrib";
            this.xrlHdr_IbsCstClassTrib.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 799.6063F);
            this.xrlHdr_IbsCstClassTrib.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsCstClassTrib.Text = "CST / cClassTrib";
            this.xrlHdr_IbsCstClassTrib.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsCstClassTrib.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsCstClassTrib.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsCstClassTrib.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsCstClassTrib.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsCstClassTrib.CanGrow = false;
            this.xrlHdr_IbsCstClassTrib.CanShrink = false;
            this.xrlHdr_IbsCstClassTrib.StylePriority.UseFont = false;
            this.xrlHdr_IbsCstClassTrib.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsCstClassTrib.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsCstClassTrib.StylePriority.UseBorders = false;
            this.xrlHdr_IbsCstClassTrib.StylePriority.UsePadding = false;

            // 
            // valIbsCstClassTrib
            // 
            this.valIbsCstClassTrib.Name = "valIbsCstClassTrib";
            this.valIbsCstClassTrib.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 809.8425F);
            this.valIbsCstClassTrib.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsCstClassTrib.Text = "";
            this.valIbsCstClassTrib.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsCstClassTrib.ForeColor = System.Drawing.Color.Black;
            this.valIbsCstClassTrib.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIbsCstClassTrib.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsCstClassTrib.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsCstClassTrib.CanGrow = false;
            this.valIbsCstClassTrib.CanShrink = false;
            this.valIbsCstClassTrib.StylePriority.UseFont = false;
            this.valIbsCstClassTrib.StylePriority.UseForeColor = false;
            this.valIbsCstClassTrib.StylePriority.UseTextAlignment = false;
            this.valIbsCstClassTrib.StylePriority.UseBorders = false;
            this.valIbsCstClassTrib.StylePriority.UsePadding = false;
            this.valIbsCstClassTrib.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsCstClassTrib"));
            this.valIbsCstClassTrib.NullValueText = "-";
            this.valIbsCstClassTrib.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.ValSlashCombo_BeforePrint);

            // 
            // xrlHdr_IbsIndOpCombo
            // 
            this.xrlHdr_IbsIndOpCombo.Name = "xrlHdr_IbsIndOpCombo";
            this.xrlHdr_IbsIndOpCombo.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 799.6063F);
            this.xrlHdr_IbsIndOpCombo.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
            this.xrlHdr_IbsIndOpCombo.Text = "Indicador de Operação / Código IBGE Incidência / Município Incidência / Sigla UF";
            this.xrlHdr_IbsIndOpCombo.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsIndOpCombo.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsIndOpCombo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsIndOpCombo.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsIndOpCombo.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsIndOpCombo.CanGrow = false;
            this.xrlHdr_IbsIndOpCombo.CanShrink = false;
            this.xrlHdr_IbsIndOpCombo.StylePriority.UseFont = false;
            this.xrlHdr_IbsIndOpCombo.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsIndOpCombo.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsIndOpCombo.StylePriority.UseBorders = false;
            this.xrlHdr_IbsIndOpCombo.StylePriority.UsePadding = false;

            // 
            // valIbsIndOpCombo
            // 
            this.valIbsIndOpCombo.Name = "valIbsIndOpCombo";
            this.valIbsIndOpCombo.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 809.8425F);
            this.valIbsIndOpCombo.SizeF = new System.Drawing.SizeF(397.6378F, 18.1102F);
            this.valIbsIndOpCombo.Text = "";
            this.valIbsIndOpCombo.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsIndOpCombo.ForeColor = System.Drawing.Color.Black;
            this.valIbsIndOpCombo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIbsIndOpCombo.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsIndOpCombo.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsIndOpCombo.Multiline = true;
            this.valIbsIndOpCombo.WordWrap = true;
            this.valIbsIndOpCombo.CanGrow = false;
            this.valIbsIndOpCombo.CanShrink = false;
            this.valIbsIndOpCombo.StylePriority.UseFont = false;
            this.valIbsIndOpCombo.StylePriority.UseForeColor = false;
            this.valIbsIndOpCombo.StylePriority.UseTextAlignment = false;
            this.valIbsIndOpCombo.StylePriority.UseBorders = false;
            this.valIbsIndOpCombo.StylePriority.UsePadding = false;
            this.valIbsIndOpCombo.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsIndOpCombo"));
            this.valIbsIndOpCombo.NullValueText = "-";
            this.valIbsIndOpCombo.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.ValSlashCombo_BeforePrint);

            // 
            // xrlHdr_IbsExclusoesReducoes
            // 
            this.xrlHdr_IbsExclusoesReducoes.Name = "xrlHdr_IbsExclusoesReducoes";
            this.xrlHdr_IbsExclusoesReducoes.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 831.1024F);
            this.xrlHdr_IbsExclusoesReducoes.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsExclusoesReducoes.Text = "Exclusões e Reduções da Base de Cálculo";
            this.xrlHdr_IbsExclusoesReducoes.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsExclusoesReducoes.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsExclusoesReducoes.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsExclusoesReducoes.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsExclusoesReducoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsExclusoesReducoes.CanGrow = false;
            this.xrlHdr_IbsExclusoesReducoes.CanShrink = false;
            this.xrlHdr_IbsExclusoesReducoes.StylePriority.UseFont = false;
            this.xrlHdr_IbsExclusoesReducoes.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsExclusoesReducoes.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsExclusoesReducoes.StylePriority.UseBorders = false;
            this.xrlHdr_IbsExclusoesReducoes.StylePriority.UsePadding = false;

            // 
            // valIbsExclusoesReducoes
            // 
            this.valIbsExclusoesReducoes.Name = "valIbsExclusoesReducoes";
            this.valIbsExclusoesReducoes.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 841.3386F);
            this.valIbsExclusoesReducoes.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsExclusoesReducoes.Text = "";
            this.valIbsExclusoesReducoes.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsExclusoesReducoes.ForeColor = System.Drawing.Color.Black;
            this.valIbsExclusoesReducoes.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsExclusoesReducoes.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsExclusoesReducoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsExclusoesReducoes.CanGrow = false;
            this.valIbsExclusoesReducoes.CanShrink = false;
            this.valIbsExclusoesReducoes.StylePriority.UseFont = false;
            this.valIbsExclusoesReducoes.StylePriority.UseForeColor = false;
            this.valIbsExclusoesReducoes.StylePriority.UseTextAlignment = false;
            this.valIbsExclusoesReducoes.StylePriority.UseBorders = false;
            this.valIbsExclusoesReducoes.StylePriority.UsePadding = false;
            this.valIbsExclusoesReducoes.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsExclusoesReducoes", "R$ {0}"));
            this.valIbsExclusoesReducoes.NullValueText = "R$ -";

            // 
            // xrlHdr_IbsBaseCalculoApos
            // 
            this.xrlHdr_IbsBaseCalculoApos.Name = "xrlHdr_IbsBaseCalculoApos";
            this.xrlHdr_IbsBaseCalculoApos.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 831.1024F);
            this.xrlHdr_IbsBaseCalculoApos.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsBaseCalculoApos.Text = "Base de Cálculo Após Exclusões e Reduções";
            this.xrlHdr_IbsBaseCalculoApos.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsBaseCalculoApos.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsBaseCalculoApos.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsBaseCalculoApos.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsBaseCalculoApos.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsBaseCalculoApos.CanGrow = false;
            this.xrlHdr_IbsBaseCalculoApos.CanShrink = false;
            this.xrlHdr_IbsBaseCalculoApos.StylePriority.UseFont = false;
            this.xrlHdr_IbsBaseCalculoApos.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsBaseCalculoApos.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsBaseCalculoApos.StylePriority.UseBorders = false;
            this.xrlHdr_IbsBaseCalculoApos.StylePriority.UsePadding = false;

            // 
            // valIbsBaseCalculoApos
            // 
            this.valIbsBaseCalculoApos.Name = "valIbsBaseCalculoApos";
            this.valIbsBaseCalculoApos.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 841.3386F);
            this.valIbsBaseCalculoApos.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsBaseCalculoApos.Text = "";
            this.valIbsBaseCalculoApos.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsBaseCalculoApos.ForeColor = System.Drawing.Color.Black;
            this.valIbsBaseCalculoApos.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsBaseCalculoApos.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsBaseCalculoApos.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsBaseCalculoApos.CanGrow = false;
            this.valIbsBaseCalculoApos.CanShrink = false;
            this.valIbsBaseCalculoApos.StylePriority.UseFont = false;
            this.valIbsBaseCalculoApos.StylePriority.UseForeColor = false;
            this.valIbsBaseCalculoApos.StylePriority.UseTextAlignment = false;
            this.valIbsBaseCalculoApos.StylePriority.UseBorders = false;
            this.valIbsBaseCalculoApos.StylePriority.UsePadding = false;
            this.valIbsBaseCalculoApos.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsBaseCalculoApos", "R$ {0}"));
            this.valIbsBaseCalculoApos.NullValueText = "R$ -";

            // 
            // xrlHdr_IbsRedAliqCombo
            // 
            this.xrlHdr_IbsRedAliqCombo.Name = "xrlHdr_IbsRedAliqCombo";
            this.xrlHdr_IbsRedAliqCombo.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 831.1024F);
            this.xrlHdr_IbsRedAliqCombo.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsRedAliqCombo.Text = "Red. Alíquota IBS / Red. Alíquota CBS";
            this.xrlHdr_IbsRedAliqCombo.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsRedAliqCombo.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsRedAliqCombo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsRedAliqCombo.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsRedAliqCombo.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsRedAliqCombo.CanGrow = false;
            this.xrlHdr_IbsRedAliqCombo.CanShrink = false;
            this.xrlHdr_IbsRedAliqCombo.StylePriority.UseFont = false;
            this.xrlHdr_IbsRedAliqCombo.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsRedAliqCombo.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsRedAliqCombo.StylePriority.UseBorders = false;
            this.xrlHdr_IbsRedAliqCombo.StylePriority.UsePadding = false;

            // 
            // valIbsRedAliqCombo
            // 
            this.valIbsRedAliqCombo.Name = "valIbsRedAliqCombo";
            this.valIbsRedAliqCombo.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 841.3386F);
            this.valIbsRedAliqCombo.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsRedAliqCombo.Text = "";
            this.valIbsRedAliqCombo.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsRedAliqCombo.ForeColor = System.Drawing.Color.Black;
            this.valIbsRedAliqCombo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsRedAliqCombo.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsRedAliqCombo.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsRedAliqCombo.CanGrow = false;
            this.valIbsRedAliqCombo.CanShrink = false;
            this.valIbsRedAliqCombo.StylePriority.UseFont = false;
            this.valIbsRedAliqCombo.StylePriority.UseForeColor = false;
            this.valIbsRedAliqCombo.StylePriority.UseTextAlignment = false;
            this.valIbsRedAliqCombo.StylePriority.UseBorders = false;
            this.valIbsRedAliqCombo.StylePriority.UsePadding = false;
            this.valIbsRedAliqCombo.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsRedAliqCombo"));
            this.valIbsRedAliqCombo.NullValueText = "-";
            this.valIbsRedAliqCombo.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.ValPercent_BeforePrint);

            // 
            // xrlHdr_IbsAliqEstadualMun
            // 
            this.xrlHdr_IbsAliqEstadualMun.Name = "xrlHdr_IbsAliqEstadualMun";
            this.xrlHdr_IbsAliqEstadualMun.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 831.1024F);
            this.xrlHdr_IbsAliqEstadualMun.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsAliqEstadualMun.Text = "Alíquota – IBS UF / IBS Mun";
            this.xrlHdr_IbsAliqEstadualMun.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsAliqEstadualMun.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsAliqEstadualMun.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsAliqEstadualMun.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsAliqEstadualMun.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsAliqEstadualMun.CanGrow = false;
            this.xrlHdr_IbsAliqEstadualMun.CanShrink = false;
            this.xrlHdr_IbsAliqEstadualMun.StylePriority.UseFont = false;
            this.xrlHdr_IbsAliqEstadualMun.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsAliqEstadualMun.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsAliqEstadualMun.StylePriority.UseBorders = false;
            this.xrlHdr_IbsAliqEstadualMun.StylePriority.UsePadding = false;

            // 
            // valIbsAliqEstadualMun
            // 
            this.valIbsAliqEstadualMun.Name = "valIbsAliqEstadualMun";
            this.valIbsAliqEstadualMun.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 841.3386F);
            this.valIbsAliqEstadualMun.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsAliqEstadualMun.Text = "";
            this.valIbsAliqEstadualMun.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsAliqEstadualMun.ForeColor = System.Drawing.Color.Black;
            this.valIbsAliqEstadualMun.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsAliqEstadualMun.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsAliqEstadualMun.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsAliqEstadualMun.CanGrow = false;
            this.valIbsAliqEstadualMun.CanShrink = false;
            this.valIbsAliqEstadualMun.StylePriority.UseFont = false;
            this.valIbsAliqEstadualMun.StylePriority.UseForeColor = false;
            this.valIbsAliqEstadualMun.StylePriority.UseTextAlignment = false;
            this.valIbsAliqEstadualMun.StylePriority.UseBorders = false;
            this.valIbsAliqEstadualMun.StylePriority.UsePadding = false;
            this.valIbsAliqEstadualMun.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsAliqEstadualMun"));
            this.valIbsAliqEstadualMun.NullValueText = "-";
            this.valIbsAliqEstadualMun.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.ValPercent_BeforePrint);

            // 
            // xrlHdr_IbsAliqEfetMun
            // 
            this.xrlHdr_IbsAliqEfetMun.Name = "xrlHdr_IbsAliqEfetMun";
            this.xrlHdr_IbsAliqEfetMun.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 862.5985F);
            this.xrlHdr_IbsAliqEfetMun.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsAliqEfetMun.Text = "Alíq. Efetiva Municipal – IBS";
            this.xrlHdr_IbsAliqEfetMun.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsAliqEfetMun.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsAliqEfetMun.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsAliqEfetMun.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsAliqEfetMun.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsAliqEfetMun.CanGrow = false;
            this.xrlHdr_IbsAliqEfetMun.CanShrink = false;
            this.xrlHdr_IbsAliqEfetMun.StylePriority.UseFont = false;
            this.xrlHdr_IbsAliqEfetMun.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsAliqEfetMun.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsAliqEfetMun.StylePriority.UseBorders = false;
            this.xrlHdr_IbsAliqEfetMun.StylePriority.UsePadding = false;

            // 
            // valIbsAliqEfetMun
            // 
            this.valIbsAliqEfetMun.Name = "valIbsAliqEfetMun";
            this.valIbsAliqEfetMun.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 872.8347F);
            this.valIbsAliqEfetMun.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsAliqEfetMun.Text = "";
            this.valIbsAliqEfetMun.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsAliqEfetMun.ForeColor = System.Drawing.Color.Black;
            this.valIbsAliqEfetMun.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsAliqEfetMun.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsAliqEfetMun.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsAliqEfetMun.CanGrow = false;
            this.valIbsAliqEfetMun.CanShrink = false;
            this.valIbsAliqEfetMun.StylePriority.UseFont = false;
            this.valIbsAliqEfetMun.StylePriority.UseForeColor = false;
            this.valIbsAliqEfetMun.StylePriority.UseTextAlignment = false;
            this.valIbsAliqEfetMun.StylePriority.UseBorders = false;
            this.valIbsAliqEfetMun.StylePriority.UsePadding = false;
            this.valIbsAliqEfetMun.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsAliqEfetMun"));
            this.valIbsAliqEfetMun.NullValueText = "-";
            this.valIbsAliqEfetMun.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.ValPercent_BeforePrint);

            // 
            // xrlHdr_IbsValorApuradoMun
            // 
            this.xrlHdr_IbsValorApuradoMun.Name = "xrlHdr_IbsValorApuradoMun";
            this.xrlHdr_IbsValorApuradoMun.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 862.5985F);
            this.xrlHdr_IbsValorApuradoMun.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsValorApuradoMun.Text = "Valor Apurado Municipal – IBS";
            this.xrlHdr_IbsValorApuradoMun.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsValorApuradoMun.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsValorApuradoMun.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsValorApuradoMun.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsValorApuradoMun.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsValorApuradoMun.CanGrow = false;
            this.xrlHdr_IbsValorApuradoMun.CanShrink = false;
            this.xrlHdr_IbsValorApuradoMun.StylePriority.UseFont = false;
            this.xrlHdr_IbsValorApuradoMun.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsValorApuradoMun.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsValorApuradoMun.StylePriority.UseBorders = false;
            this.xrlHdr_IbsValorApuradoMun.StylePriority.UsePadding = false;

            // 
            // valIbsValorApuradoMun
            // 
            this.valIbsValorApuradoMun.Name = "valIbsValorApuradoMun";
            this.valIbsValorApuradoMun.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 872.8347F);
            this.valIbsValorApuradoMun.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsValorApuradoMun.Text = "";
            this.valIbsValorApuradoMun.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsValorApuradoMun.ForeColor = System.Drawing.Color.Black;
            this.valIbsValorApuradoMun.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsValorApuradoMun.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsValorApuradoMun.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsValorApuradoMun.CanGrow = false;
            this.valIbsValorApuradoMun.CanShrink = false;
            this.valIbsValorApuradoMun.StylePriority.UseFont = false;
            this.valIbsValorApuradoMun.StylePriority.UseForeColor = false;
            this.valIbsValorApuradoMun.StylePriority.UseTextAlignment = false;
            this.valIbsValorApuradoMun.StylePriority.UseBorders = false;
            this.valIbsValorApuradoMun.StylePriority.UsePadding = false;
            this.valIbsValorApuradoMun.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsValorApuradoMun", "R$ {0}"));
            this.valIbsValorApuradoMun.NullValueText = "R$ -";

            // 
            // xrlHdr_IbsAliqEfetivaEst
            // 
            this.xrlHdr_IbsAliqEfetivaEst.Name = "xrlHdr_IbsAliqEfetivaEst";
            this.xrlHdr_IbsAliqEfetivaEst.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 862.5985F);
            this.xrlHdr_IbsAliqEfetivaEst.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsAliqEfetivaEst.Text = "Alíq. Efetiva Estadual – IBS";
            this.xrlHdr_IbsAliqEfetivaEst.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsAliqEfetivaEst.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsAliqEfetivaEst.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsAliqEfetivaEst.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsAliqEfetivaEst.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsAliqEfetivaEst.CanGrow = false;
            this.xrlHdr_IbsAliqEfetivaEst.CanShrink = false;
            this.xrlHdr_IbsAliqEfetivaEst.StylePriority.UseFont = false;
            this.xrlHdr_IbsAliqEfetivaEst.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsAliqEfetivaEst.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsAliqEfetivaEst.StylePriority.UseBorders = false;
            this.xrlHdr_IbsAliqEfetivaEst.StylePriority.UsePadding = false;

            // 
            // valIbsAliqEfetivaEst
            // 
            this.valIbsAliqEfetivaEst.Name = "valIbsAliqEfetivaEst";
            this.valIbsAliqEfetivaEst.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 872.8347F);
            this.valIbsAliqEfetivaEst.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsAliqEfetivaEst.Text = "";
            this.valIbsAliqEfetivaEst.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsAliqEfetivaEst.ForeColor = System.Drawing.Color.Black;
            this.valIbsAliqEfetivaEst.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsAliqEfetivaEst.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsAliqEfetivaEst.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIbsAliqEfetivaEst.CanGrow = false;
            this.valIbsAliqEfetivaEst.CanShrink = false;
            this.valIbsAliqEfetivaEst.StylePriority.UseFont = false;
            this.valIbsAliqEfetivaEst.StylePriority.UseForeColor = false;
            this.valIbsAliqEfetivaEst.StylePriority.UseTextAlignment = false;
            this.valIbsAliqEfetivaEst.StylePriority.UseBorders = false;
            this.valIbsAliqEfetivaEst.StylePriority.UsePadding = false;
            this.valIbsAliqEfetivaEst.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "IbsAliqEfetivaEst"));
            this.valIbsAliqEfetivaEst.NullValueText = "-";
            this.valIbsAliqEfetivaEst.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.ValPercent_BeforePrint);

            // 
            // xrlHdr_IbsValorApuradoEst
            // 
            this.xrlHdr_IbsValorApuradoEst.Name = "xrlHdr_IbsValorApuradoEst";
            this.xrlHdr_IbsValorApuradoEst.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 862.5985F);
            this.xrlHdr_IbsValorApuradoEst.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IbsValorApuradoEst.Text = "Valor Apurado Estadual – IBS";
            this.xrlHdr_IbsValorApuradoEst.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_IbsValorApuradoEst.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_IbsValorApuradoEst.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IbsValorApuradoEst.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IbsValorApuradoEst.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IbsValorApuradoEst.CanGrow = false;
            this.xrlHdr_IbsValorApuradoEst.CanShrink = false;
            this.xrlHdr_IbsValorApuradoEst.StylePriority.UseFont = false;
            this.xrlHdr_IbsValorApuradoEst.StylePriority.UseForeColor = false;
            this.xrlHdr_IbsValorApuradoEst.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IbsValorApuradoEst.StylePriority.UseBorders = false;
            this.xrlHdr_IbsValorApuradoEst.StylePriority.UsePadding = false;

            // 
            // valIbsValorApuradoEst
            // 
            this.valIbsValorApuradoEst.Name = "valIbsValorApuradoEst";
            this.valIbsValorApuradoEst.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 872.8347F);
            this.valIbsValorApuradoEst.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIbsValorApuradoEst.Text = "";
            this.valIbsValorApuradoEst.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valIbsValorApuradoEst.ForeColor = System.Drawing.Color.Black;
            this.valIbsValorApuradoEst.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIbsValorApuradoEst.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIbsValorApuradoEst.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        }
    }
}
