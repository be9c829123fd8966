namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    partial class DANFSeReports
    {
        private void InitializeComponentPart3()
        {
            this.valPrestEmail.CanGrow = false;
            this.valPrestEmail.CanShrink = false;
            this.valPrestEmail.StylePriority.UseFont = false;
            this.valPrestEmail.StylePriority.UseForeColor = false;
            this.valPrestEmail.StylePriority.UseTextAlignment = false;
            this.valPrestEmail.StylePriority.UseBorders = false;
            this.valPrestEmail.StylePriority.UsePadding = false;
            this.valPrestEmail.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "PrestEmail"));
            this.valPrestEmail.NullValueText = "-";
            // 
            // xrlHdr_PrestSimplesNacional
            // 
            this.xrlHdr_PrestSimplesNacional.Name = "xrlHdr_PrestSimplesNacional";
            this.xrlHdr_PrestSimplesNacional.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 248.4252F);
            this.xrlHdr_PrestSimplesNacional.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_PrestSimplesNacional.Text = "Simples Nacional na Data de Competência";
            this.xrlHdr_PrestSimplesNacional.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_PrestSimplesNacional.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_PrestSimplesNacional.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_PrestSimplesNacional.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_PrestSimplesNacional.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_PrestSimplesNacional.CanGrow = false;
            this.xrlHdr_PrestSimplesNacional.CanShrink = false;
            this.xrlHdr_PrestSimplesNacional.StylePriority.UseFont = false;
            this.xrlHdr_PrestSimplesNacional.StylePriority.UseForeColor = false;
            this.xrlHdr_PrestSimplesNacional.StylePriority.UseTextAlignment = false;
            this.xrlHdr_PrestSimplesNacional.StylePriority.UseBorders = false;
            this.xrlHdr_PrestSimplesNacional.StylePriority.UsePadding = false;
            // 
            // valPrestSimplesNacional
            // 
            this.valPrestSimplesNacional.Name = "valPrestSimplesNacional";
            this.valPrestSimplesNacional.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 258.6614F);
            this.valPrestSimplesNacional.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valPrestSimplesNacional.Text = "";
            this.valPrestSimplesNacional.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valPrestSimplesNacional.ForeColor = System.Drawing.Color.Black;
            this.valPrestSimplesNacional.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valPrestSimplesNacional.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valPrestSimplesNacional.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valPrestSimplesNacional.CanGrow = false;
            this.valPrestSimplesNacional.CanShrink = false;
            this.valPrestSimplesNacional.StylePriority.UseFont = false;
            this.valPrestSimplesNacional.StylePriority.UseForeColor = false;
            this.valPrestSimplesNacional.StylePriority.UseTextAlignment = false;
            this.valPrestSimplesNacional.StylePriority.UseBorders = false;
            this.valPrestSimplesNacional.StylePriority.UsePadding = false;
            this.valPrestSimplesNacional.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "PrestSimplesNacional"));
            this.valPrestSimplesNacional.NullValueText = "-";
            // 
            // xrlHdr_PrestRegimeApuracaoSN
            // 
            this.xrlHdr_PrestRegimeApuracaoSN.Name = "xrlHdr_PrestRegimeApuracaoSN";
            this.xrlHdr_PrestRegimeApuracaoSN.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 248.4252F);
            this.xrlHdr_PrestRegimeApuracaoSN.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_PrestRegimeApuracaoSN.Text = "Regime de Apuração Tributária pelo SN";
            this.xrlHdr_PrestRegimeApuracaoSN.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_PrestRegimeApuracaoSN.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_PrestRegimeApuracaoSN.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_PrestRegimeApuracaoSN.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_PrestRegimeApuracaoSN.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_PrestRegimeApuracaoSN.CanGrow = false;
            this.xrlHdr_PrestRegimeApuracaoSN.CanShrink = false;
            this.xrlHdr_PrestRegimeApuracaoSN.StylePriority.UseFont = false;
            this.xrlHdr_PrestRegimeApuracaoSN.StylePriority.UseForeColor = false;
            this.xrlHdr_PrestRegimeApuracaoSN.StylePriority.UseTextAlignment = false;
            this.xrlHdr_PrestRegimeApuracaoSN.StylePriority.UseBorders = false;
            this.xrlHdr_PrestRegimeApuracaoSN.StylePriority.UsePadding = false;
            // 
            // valPrestRegimeApuracaoSN
            // 
            this.valPrestRegimeApuracaoSN.Name = "valPrestRegimeApuracaoSN";
            this.valPrestRegimeApuracaoSN.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 258.6614F);
            this.valPrestRegimeApuracaoSN.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valPrestRegimeApuracaoSN.Text = "";
            this.valPrestRegimeApuracaoSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valPrestRegimeApuracaoSN.ForeColor = System.Drawing.Color.Black;
            this.valPrestRegimeApuracaoSN.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valPrestRegimeApuracaoSN.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valPrestRegimeApuracaoSN.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valPrestRegimeApuracaoSN.CanGrow = false;
            this.valPrestRegimeApuracaoSN.CanShrink = false;
            this.valPrestRegimeApuracaoSN.StylePriority.UseFont = false;
            this.valPrestRegimeApuracaoSN.StylePriority.UseForeColor = false;
            this.valPrestRegimeApuracaoSN.StylePriority.UseTextAlignment = false;
            this.valPrestRegimeApuracaoSN.StylePriority.UseBorders = false;
            this.valPrestRegimeApuracaoSN.StylePriority.UsePadding = false;
            this.valPrestRegimeApuracaoSN.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "PrestRegimeApuracaoSN"));
            this.valPrestRegimeApuracaoSN.NullValueText = "-";
            // 
            // xrlBlocoTomador
            // 
            this.xrlBlocoTomador.Name = "xrlBlocoTomador";
            this.xrlBlocoTomador.LocationFloat = new DevExpress.Utils.PointFloat(0F, 272.441F);
            this.xrlBlocoTomador.SizeF = new System.Drawing.SizeF(811.0236F, 76.7717F);
            this.xrlBlocoTomador.Text = "";
            this.xrlBlocoTomador.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoTomador.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoTomador.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoTomador.BorderWidth = 0.5F;
            this.xrlBlocoTomador.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoTomador.CanGrow = false;
            this.xrlBlocoTomador.CanShrink = false;
            this.xrlBlocoTomador.StylePriority.UseForeColor = false;
            this.xrlBlocoTomador.StylePriority.UseBorders = false;
            this.xrlBlocoTomador.StylePriority.UseBorderWidth = false;
            this.xrlBlocoTomador.StylePriority.UseBorderColor = false;
            this.xrlBlocoTomador.StylePriority.UseBackColor = false;
            // 
            // xrlTitBlocoTomador
            // 
            this.xrlTitBlocoTomador.Name = "xrlTitBlocoTomador";
            this.xrlTitBlocoTomador.LocationFloat = new DevExpress.Utils.PointFloat(0F, 272.441F);
            this.xrlTitBlocoTomador.SizeF = new System.Drawing.SizeF(202.7559F, 25.5906F);
            this.xrlTitBlocoTomador.Text = "TOMADOR / ADQUIRENTE";
            this.xrlTitBlocoTomador.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.xrlTitBlocoTomador.ForeColor = System.Drawing.Color.Black;
            this.xrlTitBlocoTomador.BackColor = System.Drawing.Color.FromArgb(242, 242, 242);
            this.xrlTitBlocoTomador.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrlTitBlocoTomador.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitBlocoTomador.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
            this.xrlTitBlocoTomador.CanGrow = false;
            this.xrlTitBlocoTomador.CanShrink = false;
            this.xrlTitBlocoTomador.StylePriority.UseFont = false;
            this.xrlTitBlocoTomador.StylePriority.UseForeColor = false;
            this.xrlTitBlocoTomador.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoTomador.StylePriority.UseBorders = false;
            this.xrlTitBlocoTomador.StylePriority.UseBackColor = false;
            this.xrlTitBlocoTomador.StylePriority.UsePadding = false;
            // 
            // xrlHdr_TomaCpfCnpjNif
            // 
            this.xrlHdr_TomaCpfCnpjNif.Name = "xrlHdr_TomaCpfCnpjNif";
            this.xrlHdr_TomaCpfCnpjNif.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 274.0158F);
            this.xrlHdr_TomaCpfCnpjNif.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_TomaCpfCnpjNif.Text = "CNPJ / CPF / NIF";
            this.xrlHdr_TomaCpfCnpjNif.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TomaCpfCnpjNif.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TomaCpfCnpjNif.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TomaCpfCnpjNif.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TomaCpfCnpjNif.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TomaCpfCnpjNif.CanGrow = false;
            this.xrlHdr_TomaCpfCnpjNif.CanShrink = false;
            this.xrlHdr_TomaCpfCnpjNif.StylePriority.UseFont = false;
            this.xrlHdr_TomaCpfCnpjNif.StylePriority.UseForeColor = false;
            this.xrlHdr_TomaCpfCnpjNif.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TomaCpfCnpjNif.StylePriority.UseBorders = false;
            this.xrlHdr_TomaCpfCnpjNif.StylePriority.UsePadding = false;
            // 
            // valTomaCpfCnpjNif
            // 
            this.valTomaCpfCnpjNif.Name = "valTomaCpfCnpjNif";
            this.valTomaCpfCnpjNif.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 284.252F);
            this.valTomaCpfCnpjNif.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valTomaCpfCnpjNif.Text = "";
            this.valTomaCpfCnpjNif.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valTomaCpfCnpjNif.ForeColor = System.Drawing.Color.Black;
            this.valTomaCpfCnpjNif.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valTomaCpfCnpjNif.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTomaCpfCnpjNif.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTomaCpfCnpjNif.CanGrow = false;
            this.valTomaCpfCnpjNif.CanShrink = false;
            this.valTomaCpfCnpjNif.StylePriority.UseFont = false;
            this.valTomaCpfCnpjNif.StylePriority.UseForeColor = false;
            this.valTomaCpfCnpjNif.StylePriority.UseTextAlignment = false;
            this.valTomaCpfCnpjNif.StylePriority.UseBorders = false;
            this.valTomaCpfCnpjNif.StylePriority.UsePadding = false;
            this.valTomaCpfCnpjNif.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TomaCpfCnpjNif"));
            this.valTomaCpfCnpjNif.NullValueText = "-";
            // 
            // xrlHdr_TomaInscricaoMunicipal
            // 
            this.xrlHdr_TomaInscricaoMunicipal.Name = "xrlHdr_TomaInscricaoMunicipal";
            this.xrlHdr_TomaInscricaoMunicipal.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 274.0158F);
            this.xrlHdr_TomaInscricaoMunicipal.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_TomaInscricaoMunicipal.Text = "Indicador Municipal (Inscrição)";
            this.xrlHdr_TomaInscricaoMunicipal.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TomaInscricaoMunicipal.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TomaInscricaoMunicipal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TomaInscricaoMunicipal.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TomaInscricaoMunicipal.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TomaInscricaoMunicipal.CanGrow = false;
            this.xrlHdr_TomaInscricaoMunicipal.CanShrink = false;
            this.xrlHdr_TomaInscricaoMunicipal.StylePriority.UseFont = false;
            this.xrlHdr_TomaInscricaoMunicipal.StylePriority.UseForeColor = false;
            this.xrlHdr_TomaInscricaoMunicipal.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TomaInscricaoMunicipal.StylePriority.UseBorders = false;
            this.xrlHdr_TomaInscricaoMunicipal.StylePriority.UsePadding = false;
            // 
            // valTomaInscricaoMunicipal
            // 
            this.valTomaInscricaoMunicipal.Name = "valTomaInscricaoMunicipal";
            this.valTomaInscricaoMunicipal.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 284.252F);
            this.valTomaInscricaoMunicipal.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valTomaInscricaoMunicipal.Text = "";
            this.valTomaInscricaoMunicipal.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valTomaInscricaoMunicipal.ForeColor = System.Drawing.Color.Black;
            this.valTomaInscricaoMunicipal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valTomaInscricaoMunicipal.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTomaInscricaoMunicipal.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTomaInscricaoMunicipal.CanGrow = false;
            this.valTomaInscricaoMunicipal.CanShrink = false;
            this.valTomaInscricaoMunicipal.StylePriority.UseFont = false;
            this.valTomaInscricaoMunicipal.StylePriority.UseForeColor = false;
            this.valTomaInscricaoMunicipal.StylePriority.UseTextAlignment = false;
            this.valTomaInscricaoMunicipal.StylePriority.UseBorders = false;
            this.valTomaInscricaoMunicipal.StylePriority.UsePadding = false;
            this.valTomaInscricaoMunicipal.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TomaInscricaoMunicipal"));
            this.valTomaInscricaoMunicipal.NullValueText = "-";
            // 
            // xrlHdr_TomaTelefone
            // 
            this.xrlHdr_TomaTelefone.Name = "xrlHdr_TomaTelefone";
            this.xrlHdr_TomaTelefone.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 274.0158F);
            this.xrlHdr_TomaTelefone.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_TomaTelefone.Text = "Telefone";
            this.xrlHdr_TomaTelefone.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TomaTelefone.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TomaTelefone.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TomaTelefone.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TomaTelefone.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TomaTelefone.CanGrow = false;
            this.xrlHdr_TomaTelefone.CanShrink = false;
            this.xrlHdr_TomaTelefone.StylePriority.UseFont = false;
            this.xrlHdr_TomaTelefone.StylePriority.UseForeColor = false;
            this.xrlHdr_TomaTelefone.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TomaTelefone.StylePriority.UseBorders = false;
            this.xrlHdr_TomaTelefone.StylePriority.UsePadding = false;
            // 
            // valTomaTelefone
            // 
            this.valTomaTelefone.Name = "valTomaTelefone";
            this.valTomaTelefone.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 284.252F);
            this.valTomaTelefone.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valTomaTelefone.Text = "";
            this.valTomaTelefone.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valTomaTelefone.ForeColor = System.Drawing.Color.Black;
            this.valTomaTelefone.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valTomaTelefone.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTomaTelefone.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTomaTelefone.CanGrow = false;
            this.valTomaTelefone.CanShrink = false;
            this.valTomaTelefone.StylePriority.UseFont = false;
            this.valTomaTelefone.StylePriority.UseForeColor = false;
            this.valTomaTelefone.StylePriority.UseTextAlignment = false;
            this.valTomaTelefone.StylePriority.UseBorders = false;
            this.valTomaTelefone.StylePriority.UsePadding = false;
            this.valTomaTelefone.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TomaTelefone"));
            this.valTomaTelefone.NullValueText = "-";
            // 
            // xrlHdr_TomaNome
            // 
            this.xrlHdr_TomaNome.Name = "xrlHdr_TomaNome";
            this.xrlHdr_TomaNome.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 299.6063F);
            this.xrlHdr_TomaNome.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
            this.xrlHdr_TomaNome.Text = "Nome / Nome Empresarial";
            this.xrlHdr_TomaNome.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TomaNome.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TomaNome.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TomaNome.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TomaNome.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TomaNome.CanGrow = false;
            this.xrlHdr_TomaNome.CanShrink = false;
            this.xrlHdr_TomaNome.StylePriority.UseFont = false;
            this.xrlHdr_TomaNome.StylePriority.UseForeColor = false;
            this.xrlHdr_TomaNome.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TomaNome.StylePriority.UseBorders = false;
            this.xrlHdr_TomaNome.StylePriority.UsePadding = false;
            // 
            // valTomaNome
            // 
            this.valTomaNome.Name = "valTomaNome";
            this.valTomaNome.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 309.8425F);
            this.valTomaNome.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
            this.valTomaNome.Text = "";
            this.valTomaNome.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valTomaNome.ForeColor = System.Drawing.Color.Black;
            this.valTomaNome.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valTomaNome.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTomaNome.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTomaNome.CanGrow = false;
            this.valTomaNome.CanShrink = false;
            this.valTomaNome.StylePriority.UseFont = false;
            this.valTomaNome.StylePriority.UseForeColor = false;
            this.valTomaNome.StylePriority.UseTextAlignment = false;
            this.valTomaNome.StylePriority.UseBorders = false;
            this.valTomaNome.StylePriority.UsePadding = false;
            this.valTomaNome.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TomaNome"));
            this.valTomaNome.NullValueText = "-";
            // 
            // xrlHdr_TomaMunicipio
            // 
            this.xrlHdr_TomaMunicipio.Name = "xrlHdr_TomaMunicipio";
            this.xrlHdr_TomaMunicipio.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 299.6063F);
            this.xrlHdr_TomaMunicipio.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_TomaMunicipio.Text = "Município / Sigla UF";
            this.xrlHdr_TomaMunicipio.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TomaMunicipio.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TomaMunicipio.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TomaMunicipio.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TomaMunicipio.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TomaMunicipio.CanGrow = false;
            this.xrlHdr_TomaMunicipio.CanShrink = false;
            this.xrlHdr_TomaMunicipio.StylePriority.UseFont = false;
            this.xrlHdr_TomaMunicipio.StylePriority.UseForeColor = false;
            this.xrlHdr_TomaMunicipio.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TomaMunicipio.StylePriority.UseBorders = false;
            this.xrlHdr_TomaMunicipio.StylePriority.UsePadding = false;
            // 
            // valTomaMunicipio
            // 
            this.valTomaMunicipio.Name = "valTomaMunicipio";
            this.valTomaMunicipio.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 309.8425F);
            this.valTomaMunicipio.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valTomaMunicipio.Text = "";
            this.valTomaMunicipio.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valTomaMunicipio.ForeColor = System.Drawing.Color.Black;
            this.valTomaMunicipio.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valTomaMunicipio.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTomaMunicipio.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTomaMunicipio.CanGrow = false;
            this.valTomaMunicipio.CanShrink = false;
            this.valTomaMunicipio.StylePriority.UseFont = false;
            this.valTomaMunicipio.StylePriority.UseForeColor = false;
            this.valTomaMunicipio.StylePriority.UseTextAlignment = false;
            this.valTomaMunicipio.StylePriority.UseBorders = false;
            this.valTomaMunicipio.StylePriority.UsePadding = false;
            this.valTomaMunicipio.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TomaMunicipio"));
            this.valTomaMunicipio.NullValueText = "-";
            // 
            // xrlHdr_TomaCEP
            // 
            this.xrlHdr_TomaCEP.Name = "xrlHdr_TomaCEP";
            this.xrlHdr_TomaCEP.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 299.6063F);
            this.xrlHdr_TomaCEP.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_TomaCEP.Text = "Código IBGE / CEP";
            this.xrlHdr_TomaCEP.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TomaCEP.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TomaCEP.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TomaCEP.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TomaCEP.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TomaCEP.CanGrow = false;
            this.xrlHdr_TomaCEP.CanShrink = false;
            this.xrlHdr_TomaCEP.StylePriority.UseFont = false;
            this.xrlHdr_TomaCEP.StylePriority.UseForeColor = false;
            this.xrlHdr_TomaCEP.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TomaCEP.StylePriority.UseBorders = false;
            this.xrlHdr_TomaCEP.StylePriority.UsePadding = false;
            // 
            // valTomaCEP
            // 
            this.valTomaCEP.Name = "valTomaCEP";
            this.valTomaCEP.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 309.8425F);
            this.valTomaCEP.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valTomaCEP.Text = "";
            this.valTomaCEP.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valTomaCEP.ForeColor = System.Drawing.Color.Black;
            this.valTomaCEP.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valTomaCEP.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTomaCEP.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTomaCEP.CanGrow = false;
            this.valTomaCEP.CanShrink = false;
            this.valTomaCEP.StylePriority.UseFont = false;
            this.valTomaCEP.StylePriority.UseForeColor = false;
            this.valTomaCEP.StylePriority.UseTextAlignment = false;
            this.valTomaCEP.StylePriority.UseBorders = false;
            this.valTomaCEP.StylePriority.UsePadding = false;
            this.valTomaCEP.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TomaCEP"));
            this.valTomaCEP.NullValueText = "-";
            // 
            // xrlHdr_TomaEndereco
            // 
            this.xrlHdr_TomaEndereco.Name = "xrlHdr_TomaEndereco";
            this.xrlHdr_TomaEndereco.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 325.1969F);
            this.xrlHdr_TomaEndereco.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
            this.xrlHdr_TomaEndereco.Text = "Endereço";
            this.xrlHdr_TomaEndereco.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TomaEndereco.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TomaEndereco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TomaEndereco.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TomaEndereco.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TomaEndereco.CanGrow = false;
            this.xrlHdr_TomaEndereco.CanShrink = false;
            this.xrlHdr_TomaEndereco.StylePriority.UseFont = false;
            this.xrlHdr_TomaEndereco.StylePriority.UseForeColor = false;
            this.xrlHdr_TomaEndereco.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TomaEndereco.StylePriority.UseBorders = false;
            this.xrlHdr_TomaEndereco.StylePriority.UsePadding = false;
            // 
            // valTomaEndereco
            // 
            this.valTomaEndereco.Name = "valTomaEndereco";
            this.valTomaEndereco.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 335.4331F);
            this.valTomaEndereco.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
            this.valTomaEndereco.Text = "";
            this.valTomaEndereco.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valTomaEndereco.ForeColor = System.Drawing.Color.Black;
            this.valTomaEndereco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valTomaEndereco.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTomaEndereco.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTomaEndereco.CanGrow = false;
            this.valTomaEndereco.CanShrink = false;
            this.valTomaEndereco.StylePriority.UseFont = false;
            this.valTomaEndereco.StylePriority.UseForeColor = false;
            this.valTomaEndereco.StylePriority.UseTextAlignment = false;
            this.valTomaEndereco.StylePriority.UseBorders = false;
            this.valTomaEndereco.StylePriority.UsePadding = false;
            this.valTomaEndereco.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TomaEndereco"));
            this.valTomaEndereco.NullValueText = "-";
            // 
            // xrlHdr_TomaEmail
            // 
            this.xrlHdr_TomaEmail.Name = "xrlHdr_TomaEmail";
            this.xrlHdr_TomaEmail.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 325.1969F);
            this.xrlHdr_TomaEmail.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
            this.xrlHdr_TomaEmail.Text = "E-mail";
            this.xrlHdr_TomaEmail.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_TomaEmail.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_TomaEmail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_TomaEmail.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_TomaEmail.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_TomaEmail.CanGrow = false;
            this.xrlHdr_TomaEmail.CanShrink = false;
            this.xrlHdr_TomaEmail.StylePriority.UseFont = false;
            this.xrlHdr_TomaEmail.StylePriority.UseForeColor = false;
            this.xrlHdr_TomaEmail.StylePriority.UseTextAlignment = false;
            this.xrlHdr_TomaEmail.StylePriority.UseBorders = false;
            this.xrlHdr_TomaEmail.StylePriority.UsePadding = false;
            // 
            // valTomaEmail
            // 
            this.valTomaEmail.Name = "valTomaEmail";
            this.valTomaEmail.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 335.4331F);
            this.valTomaEmail.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
            this.valTomaEmail.Text = "";
            this.valTomaEmail.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valTomaEmail.ForeColor = System.Drawing.Color.Black;
            this.valTomaEmail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valTomaEmail.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valTomaEmail.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valTomaEmail.CanGrow = false;
            this.valTomaEmail.CanShrink = false;
            this.valTomaEmail.StylePriority.UseFont = false;
            this.valTomaEmail.StylePriority.UseForeColor = false;
            this.valTomaEmail.StylePriority.UseTextAlignment = false;
            this.valTomaEmail.StylePriority.UseBorders = false;
            this.valTomaEmail.StylePriority.UsePadding = false;
            this.valTomaEmail.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "TomaEmail"));
            this.valTomaEmail.NullValueText = "-";
            // 
            // lblTomadorMsg
            // 
            this.lblTomadorMsg.Name = "lblTomadorMsg";
            this.lblTomadorMsg.LocationFloat = new DevExpress.Utils.PointFloat(0F, 272.441F);
            this.lblTomadorMsg.SizeF = new System.Drawing.SizeF(811.0236F, 76.7717F);
            this.lblTomadorMsg.Text = "TOMADOR/ADQUIRENTE DA OPERAÇÃO NÃO IDENTIFICADO NA NFS-e";
            this.lblTomadorMsg.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular);
            this.lblTomadorMsg.ForeColor = System.Drawing.Color.Black;
            this.lblTomadorMsg.BackColor = System.Drawing.Color.Transparent;
            this.lblTomadorMsg.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.lblTomadorMsg.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.lblTomadorMsg.Visible = false;
            this.lblTomadorMsg.StylePriority.UseFont = false;
            this.lblTomadorMsg.StylePriority.UseForeColor = false;
            this.lblTomadorMsg.StylePriority.UseTextAlignment = false;
            this.lblTomadorMsg.StylePriority.UseBorders = false;
            this.lblTomadorMsg.StylePriority.UseBackColor = false;
            // 
            // xrlBlocoDestinatario
            // 
            this.xrlBlocoDestinatario.Name = "xrlBlocoDestinatario";
            this.xrlBlocoDestinatario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 349.2126F);
            this.xrlBlocoDestinatario.SizeF = new System.Drawing.SizeF(811.0236F, 76.7717F);
            this.xrlBlocoDestinatario.Text = "";
            this.xrlBlocoDestinatario.ForeColor = System.Drawing.Color.Black;
            this.xrlBlocoDestinatario.BackColor = System.Drawing.Color.Transparent;
            this.xrlBlocoDestinatario.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoDestinatario.BorderWidth = 0.5F;
            this.xrlBlocoDestinatario.BorderColor = System.Drawing.Color.Black;
            this.xrlBlocoDestinatario.CanGrow = false;
            this.xrlBlocoDestinatario.CanShrink = false;
            this.xrlBlocoDestinatario.StylePriority.UseForeColor = false;
            this.xrlBlocoDestinatario.StylePriority.UseBorders = false;
            this.xrlBlocoDestinatario.StylePriority.UseBorderWidth = false;
            this.xrlBlocoDestinatario.StylePriority.UseBorderColor = false;
            this.xrlBlocoDestinatario.StylePriority.UseBackColor = false;
            // 
            // xrlTitBlocoDestinatario
            // 
            this.xrlTitBlocoDestinatario.Name = "xrlTitBlocoDestinatario";
            this.xrlTitBlocoDestinatario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 349.2126F);
            this.xrlTitBlocoDestinatario.SizeF = new System.Drawing.SizeF(202.7559F, 25.5906F);
            this.xrlTitBlocoDestinatario.Text = "DESTINATÁRIO DA OPERAÇÃO";
            this.xrlTitBlocoDestinatario.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
            this.xrlTitBlocoDestinatario.ForeColor = System.Drawing.Color.Black;
            this.xrlTitBlocoDestinatario.BackColor = System.Drawing.Color.FromArgb(242, 242, 242);
            this.xrlTitBlocoDestinatario.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrlTitBlocoDestinatario.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitBlocoDestinatario.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
            this.xrlTitBlocoDestinatario.CanGrow = false;
            this.xrlTitBlocoDestinatario.CanShrink = false;
            this.xrlTitBlocoDestinatario.StylePriority.UseFont = false;
            this.xrlTitBlocoDestinatario.StylePriority.UseForeColor = false;
            this.xrlTitBlocoDestinatario.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoDestinatario.StylePriority.UseBorders = false;
            this.xrlTitBlocoDestinatario.StylePriority.UseBackColor = false;
            this.xrlTitBlocoDestinatario.StylePriority.UsePadding = false;
            // 
            // xrlHdr_DestCpfCnpjNif
            // 
            this.xrlHdr_DestCpfCnpjNif.Name = "xrlHdr_DestCpfCnpjNif";
            this.xrlHdr_DestCpfCnpjNif.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 350.7874F);
            this.xrlHdr_DestCpfCnpjNif.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_DestCpfCnpjNif.Text = "CNPJ / CPF / NIF";
            this.xrlHdr_DestCpfCnpjNif.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_DestCpfCnpjNif.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_DestCpfCnpjNif.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_DestCpfCnpjNif.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_DestCpfCnpjNif.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_DestCpfCnpjNif.CanGrow = false;
            this.xrlHdr_DestCpfCnpjNif.CanShrink = false;
            this.xrlHdr_DestCpfCnpjNif.StylePriority.UseFont = false;
            this.xrlHdr_DestCpfCnpjNif.StylePriority.UseForeColor = false;
            this.xrlHdr_DestCpfCnpjNif.StylePriority.UseTextAlignment = false;
            this.xrlHdr_DestCpfCnpjNif.StylePriority.UseBorders = false;
            this.xrlHdr_DestCpfCnpjNif.StylePriority.UsePadding = false;
            // 
            // valDestCpfCnpjNif
            // 
            this.valDestCpfCnpjNif.Name = "valDestCpfCnpjNif";
            this.valDestCpfCnpjNif.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 361.0236F);
            this.valDestCpfCnpjNif.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
            this.valDestCpfCnpjNif.Text = "";
            this.valDestCpfCnpjNif.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.valDestCpfCnpjNif.ForeColor = System.Drawing.Color.Black;
            this.valDestCpfCnpjNif.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valDestCpfCnpjNif.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valDestCpfCnpjNif.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valDestCpfCnpjNif.CanGrow = false;
            this.valDestCpfCnpjNif.CanShrink = false;
            this.valDestCpfCnpjNif.StylePriority.UseFont = false;
            this.valDestCpfCnpjNif.StylePriority.UseForeColor = false;
            this.valDestCpfCnpjNif.StylePriority.UseTextAlignment = false;
            this.valDestCpfCnpjNif.StylePriority.UseBorders = false;
            this.valDestCpfCnpjNif.StylePriority.UsePadding = false;
            this.valDestCpfCnpjNif.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "DestCpfCnpjNif"));
            this.valDestCpfCnpjNif.NullValueText = "-";
            // 
            // xrlHdr_DestTelefone
            // 
            this.xrlHdr_DestTelefone.Name = "xrlHdr_DestTelefone";
            this.xrlHdr_DestTelefone.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 350.7874F);
            this.xrlHdr_DestTelefone.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_DestTelefone.Text = "Telefone";
            this.xrlHdr_DestTelefone.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_DestTelefone.ForeColor = System.Drawing.Color.Black;
            this.xrlHdr_DestTelefone.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_DestTelefone.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_DestTelefone.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        }
    }
}
