namespace Talledex.UAU.Reports.Fiscal.DANFSe {

public partial class DANFSeReports {

    private void InitializeComponentPart4()
    {
        this.xrlHdr_DestTelefone.CanGrow = false;
        this.xrlHdr_DestTelefone.CanShrink = false;
        this.xrlHdr_DestTelefone.StylePriority.UseFont = false;
        this.xrlHdr_DestTelefone.StylePriority.UseForeColor = false;
        this.xrlHdr_DestTelefone.StylePriority.UseTextAlignment = false;
        this.xrlHdr_DestTelefone.StylePriority.UseBorders = false;
        this.xrlHdr_DestTelefone.StylePriority.UsePadding = false;
        // 
        // valDestTelefone
        // 
        this.valDestTelefone.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valDestTelefone.CanGrow = false;
        this.valDestTelefone.CanShrink = false;
        this.valDestTelefone.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "DestTelefone")});
        this.valDestTelefone.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valDestTelefone.ForeColor = System.Drawing.Color.Black;
        this.valDestTelefone.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 361.0236F);
        this.valDestTelefone.Name = "valDestTelefone";
        this.valDestTelefone.NullValueText = "-";
        this.valDestTelefone.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valDestTelefone.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
        this.valDestTelefone.StylePriority.UseFont = false;
        this.valDestTelefone.StylePriority.UseForeColor = false;
        this.valDestTelefone.StylePriority.UseTextAlignment = false;
        this.valDestTelefone.StylePriority.UseBorders = false;
        this.valDestTelefone.StylePriority.UsePadding = false;
        this.valDestTelefone.Text = "";
        this.valDestTelefone.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_DestNome
        // 
        this.xrlHdr_DestNome.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_DestNome.CanGrow = false;
        this.xrlHdr_DestNome.CanShrink = false;
        this.xrlHdr_DestNome.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_DestNome.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_DestNome.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 376.378F);
        this.xrlHdr_DestNome.Name = "xrlHdr_DestNome";
        this.xrlHdr_DestNome.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_DestNome.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
        this.xrlHdr_DestNome.StylePriority.UseFont = false;
        this.xrlHdr_DestNome.StylePriority.UseForeColor = false;
        this.xrlHdr_DestNome.StylePriority.UseTextAlignment = false;
        this.xrlHdr_DestNome.StylePriority.UseBorders = false;
        this.xrlHdr_DestNome.StylePriority.UsePadding = false;
        this.xrlHdr_DestNome.Text = "Nome / Nome Empresarial";
        this.xrlHdr_DestNome.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valDestNome
        // 
        this.valDestNome.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valDestNome.CanGrow = false;
        this.valDestNome.CanShrink = false;
        this.valDestNome.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "DestNome")});
        this.valDestNome.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valDestNome.ForeColor = System.Drawing.Color.Black;
        this.valDestNome.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 386.6142F);
        this.valDestNome.Name = "valDestNome";
        this.valDestNome.NullValueText = "-";
        this.valDestNome.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valDestNome.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
        this.valDestNome.StylePriority.UseFont = false;
        this.valDestNome.StylePriority.UseForeColor = false;
        this.valDestNome.StylePriority.UseTextAlignment = false;
        this.valDestNome.StylePriority.UseBorders = false;
        this.valDestNome.StylePriority.UsePadding = false;
        this.valDestNome.Text = "";
        this.valDestNome.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_DestMunicipio
        // 
        this.xrlHdr_DestMunicipio.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_DestMunicipio.CanGrow = false;
        this.xrlHdr_DestMunicipio.CanShrink = false;
        this.xrlHdr_DestMunicipio.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_DestMunicipio.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_DestMunicipio.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 376.378F);
        this.xrlHdr_DestMunicipio.Name = "xrlHdr_DestMunicipio";
        this.xrlHdr_DestMunicipio.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_DestMunicipio.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
        this.xrlHdr_DestMunicipio.StylePriority.UseFont = false;
        this.xrlHdr_DestMunicipio.StylePriority.UseForeColor = false;
        this.xrlHdr_DestMunicipio.StylePriority.UseTextAlignment = false;
        this.xrlHdr_DestMunicipio.StylePriority.UseBorders = false;
        this.xrlHdr_DestMunicipio.StylePriority.UsePadding = false;
        this.xrlHdr_DestMunicipio.Text = "Município / Sigla UF";
        this.xrlHdr_DestMunicipio.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valDestMunicipio
        // 
        this.valDestMunicipio.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valDestMunicipio.CanGrow = false;
        this.valDestMunicipio.CanShrink = false;
        this.valDestMunicipio.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "DestMunicipio")});
        this.valDestMunicipio.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valDestMunicipio.ForeColor = System.Drawing.Color.Black;
        this.valDestMunicipio.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 386.6142F);
        this.valDestMunicipio.Name = "valDestMunicipio";
        this.valDestMunicipio.NullValueText = "-";
        this.valDestMunicipio.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valDestMunicipio.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
        this.valDestMunicipio.StylePriority.UseFont = false;
        this.valDestMunicipio.StylePriority.UseForeColor = false;
        this.valDestMunicipio.StylePriority.UseTextAlignment = false;
        this.valDestMunicipio.StylePriority.UseBorders = false;
        this.valDestMunicipio.StylePriority.UsePadding = false;
        this.valDestMunicipio.Text = "";
        this.valDestMunicipio.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_DestCEP
        // 
        this.xrlHdr_DestCEP.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_DestCEP.CanGrow = false;
        this.xrlHdr_DestCEP.CanShrink = false;
        this.xrlHdr_DestCEP.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_DestCEP.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_DestCEP.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 376.378F);
        this.xrlHdr_DestCEP.Name = "xrlHdr_DestCEP";
        this.xrlHdr_DestCEP.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_DestCEP.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
        this.xrlHdr_DestCEP.StylePriority.UseFont = false;
        this.xrlHdr_DestCEP.StylePriority.UseForeColor = false;
        this.xrlHdr_DestCEP.StylePriority.UseTextAlignment = false;
        this.xrlHdr_DestCEP.StylePriority.UseBorders = false;
        this.xrlHdr_DestCEP.StylePriority.UsePadding = false;
        this.xrlHdr_DestCEP.Text = "Código IBGE / CEP";
        this.xrlHdr_DestCEP.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valDestCEP
        // 
        this.valDestCEP.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valDestCEP.CanGrow = false;
        this.valDestCEP.CanShrink = false;
        this.valDestCEP.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "DestCEP")});
        this.valDestCEP.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valDestCEP.ForeColor = System.Drawing.Color.Black;
        this.valDestCEP.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 386.6142F);
        this.valDestCEP.Name = "valDestCEP";
        this.valDestCEP.NullValueText = "-";
        this.valDestCEP.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valDestCEP.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
        this.valDestCEP.StylePriority.UseFont = false;
        this.valDestCEP.StylePriority.UseForeColor = false;
        this.valDestCEP.StylePriority.UseTextAlignment = false;
        this.valDestCEP.StylePriority.UseBorders = false;
        this.valDestCEP.StylePriority.UsePadding = false;
        this.valDestCEP.Text = "";
        this.valDestCEP.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_DestEndereco
        // 
        this.xrlHdr_DestEndereco.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_DestEndereco.CanGrow = false;
        this.xrlHdr_DestEndereco.CanShrink = false;
        this.xrlHdr_DestEndereco.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_DestEndereco.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_DestEndereco.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 401.9685F);
        this.xrlHdr_DestEndereco.Name = "xrlHdr_DestEndereco";
        this.xrlHdr_DestEndereco.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_DestEndereco.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
        this.xrlHdr_DestEndereco.StylePriority.UseFont = false;
        this.xrlHdr_DestEndereco.StylePriority.UseForeColor = false;
        this.xrlHdr_DestEndereco.StylePriority.UseTextAlignment = false;
        this.xrlHdr_DestEndereco.StylePriority.UseBorders = false;
        this.xrlHdr_DestEndereco.StylePriority.UsePadding = false;
        this.xrlHdr_DestEndereco.Text = "Endereço";
        this.xrlHdr_DestEndereco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valDestEndereco
        // 
        this.valDestEndereco.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valDestEndereco.CanGrow = false;
        this.valDestEndereco.CanShrink = false;
        this.valDestEndereco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "DestEndereco")});
        this.valDestEndereco.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valDestEndereco.ForeColor = System.Drawing.Color.Black;
        this.valDestEndereco.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 412.2047F);
        this.valDestEndereco.Name = "valDestEndereco";
        this.valDestEndereco.NullValueText = "-";
        this.valDestEndereco.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valDestEndereco.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
        this.valDestEndereco.StylePriority.UseFont = false;
        this.valDestEndereco.StylePriority.UseForeColor = false;
        this.valDestEndereco.StylePriority.UseTextAlignment = false;
        this.valDestEndereco.StylePriority.UseBorders = false;
        this.valDestEndereco.StylePriority.UsePadding = false;
        this.valDestEndereco.Text = "";
        this.valDestEndereco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_DestEmail
        // 
        this.xrlHdr_DestEmail.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_DestEmail.CanGrow = false;
        this.xrlHdr_DestEmail.CanShrink = false;
        this.xrlHdr_DestEmail.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_DestEmail.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_DestEmail.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 401.9685F);
        this.xrlHdr_DestEmail.Name = "xrlHdr_DestEmail";
        this.xrlHdr_DestEmail.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_DestEmail.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
        this.xrlHdr_DestEmail.StylePriority.UseFont = false;
        this.xrlHdr_DestEmail.StylePriority.UseForeColor = false;
        this.xrlHdr_DestEmail.StylePriority.UseTextAlignment = false;
        this.xrlHdr_DestEmail.StylePriority.UseBorders = false;
        this.xrlHdr_DestEmail.StylePriority.UsePadding = false;
        this.xrlHdr_DestEmail.Text = "E-mail";
        this.xrlHdr_DestEmail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valDestEmail
        // 
        this.valDestEmail.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valDestEmail.CanGrow = false;
        this.valDestEmail.CanShrink = false;
        this.valDestEmail.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "DestEmail")});
        this.valDestEmail.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valDestEmail.ForeColor = System.Drawing.Color.Black;
        this.valDestEmail.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 412.2047F);
        this.valDestEmail.Name = "valDestEmail";
        this.valDestEmail.NullValueText = "-";
        this.valDestEmail.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valDestEmail.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
        this.valDestEmail.StylePriority.UseFont = false;
        this.valDestEmail.StylePriority.UseForeColor = false;
        this.valDestEmail.StylePriority.UseTextAlignment = false;
        this.valDestEmail.StylePriority.UseBorders = false;
        this.valDestEmail.StylePriority.UsePadding = false;
        this.valDestEmail.Text = "";
        this.valDestEmail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // lblDestinatarioMsg
        // 
        this.lblDestinatarioMsg.BackColor = System.Drawing.Color.Transparent;
        this.lblDestinatarioMsg.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.lblDestinatarioMsg.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F);
        this.lblDestinatarioMsg.ForeColor = System.Drawing.Color.Black;
        this.lblDestinatarioMsg.LocationFloat = new DevExpress.Utils.PointFloat(0F, 349.2126F);
        this.lblDestinatarioMsg.Name = "lblDestinatarioMsg";
        this.lblDestinatarioMsg.SizeF = new System.Drawing.SizeF(811.0236F, 76.7717F);
        this.lblDestinatarioMsg.StylePriority.UseFont = false;
        this.lblDestinatarioMsg.StylePriority.UseForeColor = false;
        this.lblDestinatarioMsg.StylePriority.UseTextAlignment = false;
        this.lblDestinatarioMsg.StylePriority.UseBorders = false;
        this.lblDestinatarioMsg.StylePriority.UseBackColor = false;
        this.lblDestinatarioMsg.Text = "DESTINATÁRIO DA OPERAÇÃO NÃO IDENTIFICADO NA NFS-e";
        this.lblDestinatarioMsg.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
        this.lblDestinatarioMsg.Visible = false;
        // 
        // xrlBlocoIntermediario
        // 
        this.xrlBlocoIntermediario.BackColor = System.Drawing.Color.Transparent;
        this.xrlBlocoIntermediario.BorderColor = System.Drawing.Color.Black;
        this.xrlBlocoIntermediario.Borders = DevExpress.XtraPrinting.BorderSide.Top;
        this.xrlBlocoIntermediario.BorderWidth = 0.5F;
        this.xrlBlocoIntermediario.CanGrow = false;
        this.xrlBlocoIntermediario.CanShrink = false;
        this.xrlBlocoIntermediario.ForeColor = System.Drawing.Color.Black;
        this.xrlBlocoIntermediario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 425.9843F);
        this.xrlBlocoIntermediario.Name = "xrlBlocoIntermediario";
        this.xrlBlocoIntermediario.SizeF = new System.Drawing.SizeF(811.0236F, 76.7717F);
        this.xrlBlocoIntermediario.StylePriority.UseBackColor = false;
        this.xrlBlocoIntermediario.StylePriority.UseBorderColor = false;
        this.xrlBlocoIntermediario.StylePriority.UseBorders = false;
        this.xrlBlocoIntermediario.StylePriority.UseBorderWidth = false;
        this.xrlBlocoIntermediario.StylePriority.UseForeColor = false;
        this.xrlBlocoIntermediario.Text = "";
        // 
        // xrlTitBlocoIntermediario
        // 
        this.xrlTitBlocoIntermediario.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(242)))), ((int)(((byte)(242)))));
        this.xrlTitBlocoIntermediario.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlTitBlocoIntermediario.CanGrow = false;
        this.xrlTitBlocoIntermediario.CanShrink = false;
        this.xrlTitBlocoIntermediario.Font = new System.Drawing.Font("Arial", 7F, System.Drawing.FontStyle.Bold);
        this.xrlTitBlocoIntermediario.ForeColor = System.Drawing.Color.Black;
        this.xrlTitBlocoIntermediario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 425.9843F);
        this.xrlTitBlocoIntermediario.Name = "xrlTitBlocoIntermediario";
        this.xrlTitBlocoIntermediario.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
        this.xrlTitBlocoIntermediario.SizeF = new System.Drawing.SizeF(202.7559F, 25.5906F);
        this.xrlTitBlocoIntermediario.StylePriority.UseBackColor = false;
        this.xrlTitBlocoIntermediario.StylePriority.UseBorders = false;
        this.xrlTitBlocoIntermediario.StylePriority.UseFont = false;
        this.xrlTitBlocoIntermediario.StylePriority.UseForeColor = false;
        this.xrlTitBlocoIntermediario.StylePriority.UsePadding = false;
        this.xrlTitBlocoIntermediario.StylePriority.UseTextAlignment = false;
        this.xrlTitBlocoIntermediario.Text = "INTERMEDIÁRIO DA OPERAÇÃO";
        this.xrlTitBlocoIntermediario.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_IntermCpfCnpjNif
        // 
        this.xrlHdr_IntermCpfCnpjNif.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_IntermCpfCnpjNif.CanGrow = false;
        this.xrlHdr_IntermCpfCnpjNif.CanShrink = false;
        this.xrlHdr_IntermCpfCnpjNif.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_IntermCpfCnpjNif.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_IntermCpfCnpjNif.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 427.5591F);
        this.xrlHdr_IntermCpfCnpjNif.Name = "xrlHdr_IntermCpfCnpjNif";
        this.xrlHdr_IntermCpfCnpjNif.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_IntermCpfCnpjNif.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
        this.xrlHdr_IntermCpfCnpjNif.StylePriority.UseFont = false;
        this.xrlHdr_IntermCpfCnpjNif.StylePriority.UseForeColor = false;
        this.xrlHdr_IntermCpfCnpjNif.StylePriority.UseTextAlignment = false;
        this.xrlHdr_IntermCpfCnpjNif.StylePriority.UseBorders = false;
        this.xrlHdr_IntermCpfCnpjNif.StylePriority.UsePadding = false;
        this.xrlHdr_IntermCpfCnpjNif.Text = "CNPJ / CPF / NIF";
        this.xrlHdr_IntermCpfCnpjNif.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valIntermCpfCnpjNif
        // 
        this.valIntermCpfCnpjNif.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valIntermCpfCnpjNif.CanGrow = false;
        this.valIntermCpfCnpjNif.CanShrink = false;
        this.valIntermCpfCnpjNif.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "IntermCpfCnpjNif")});
        this.valIntermCpfCnpjNif.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valIntermCpfCnpjNif.ForeColor = System.Drawing.Color.Black;
        this.valIntermCpfCnpjNif.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 437.7953F);
        this.valIntermCpfCnpjNif.Name = "valIntermCpfCnpjNif";
        this.valIntermCpfCnpjNif.NullValueText = "-";
        this.valIntermCpfCnpjNif.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valIntermCpfCnpjNif.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
        this.valIntermCpfCnpjNif.StylePriority.UseFont = false;
        this.valIntermCpfCnpjNif.StylePriority.UseForeColor = false;
        this.valIntermCpfCnpjNif.StylePriority.UseTextAlignment = false;
        this.valIntermCpfCnpjNif.StylePriority.UseBorders = false;
        this.valIntermCpfCnpjNif.StylePriority.UsePadding = false;
        this.valIntermCpfCnpjNif.Text = "";
        this.valIntermCpfCnpjNif.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_IntermInscricaoMunicipal
        // 
        this.xrlHdr_IntermInscricaoMunicipal.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_IntermInscricaoMunicipal.CanGrow = false;
        this.xrlHdr_IntermInscricaoMunicipal.CanShrink = false;
        this.xrlHdr_IntermInscricaoMunicipal.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_IntermInscricaoMunicipal.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_IntermInscricaoMunicipal.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 427.5591F);
        this.xrlHdr_IntermInscricaoMunicipal.Name = "xrlHdr_IntermInscricaoMunicipal";
        this.xrlHdr_IntermInscricaoMunicipal.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_IntermInscricaoMunicipal.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
        this.xrlHdr_IntermInscricaoMunicipal.StylePriority.UseFont = false;
        this.xrlHdr_IntermInscricaoMunicipal.StylePriority.UseForeColor = false;
        this.xrlHdr_IntermInscricaoMunicipal.StylePriority.UseTextAlignment = false;
        this.xrlHdr_IntermInscricaoMunicipal.StylePriority.UseBorders = false;
        this.xrlHdr_IntermInscricaoMunicipal.StylePriority.UsePadding = false;
        this.xrlHdr_IntermInscricaoMunicipal.Text = "Indicador Municipal (Inscrição)";
        this.xrlHdr_IntermInscricaoMunicipal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valIntermInscricaoMunicipal
        // 
        this.valIntermInscricaoMunicipal.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valIntermInscricaoMunicipal.CanGrow = false;
        this.valIntermInscricaoMunicipal.CanShrink = false;
        this.valIntermInscricaoMunicipal.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "IntermInscricaoMunicipal")});
        this.valIntermInscricaoMunicipal.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valIntermInscricaoMunicipal.ForeColor = System.Drawing.Color.Black;
        this.valIntermInscricaoMunicipal.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 437.7953F);
        this.valIntermInscricaoMunicipal.Name = "valIntermInscricaoMunicipal";
        this.valIntermInscricaoMunicipal.NullValueText = "-";
        this.valIntermInscricaoMunicipal.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valIntermInscricaoMunicipal.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
        this.valIntermInscricaoMunicipal.StylePriority.UseFont = false;
        this.valIntermInscricaoMunicipal.StylePriority.UseForeColor = false;
        this.valIntermInscricaoMunicipal.StylePriority.UseTextAlignment = false;
        this.valIntermInscricaoMunicipal.StylePriority.UseBorders = false;
        this.valIntermInscricaoMunicipal.StylePriority.UsePadding = false;
        this.valIntermInscricaoMunicipal.Text = "";
        this.valIntermInscricaoMunicipal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_IntermTelefone
        // 
        this.xrlHdr_IntermTelefone.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_IntermTelefone.CanGrow = false;
        this.xrlHdr_IntermTelefone.CanShrink = false;
        this.xrlHdr_IntermTelefone.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_IntermTelefone.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_IntermTelefone.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 427.5591F);
        this.xrlHdr_IntermTelefone.Name = "xrlHdr_IntermTelefone";
        this.xrlHdr_IntermTelefone.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_IntermTelefone.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
        this.xrlHdr_IntermTelefone.StylePriority.UseFont = false;
        this.xrlHdr_IntermTelefone.StylePriority.UseForeColor = false;
        this.xrlHdr_IntermTelefone.StylePriority.UseTextAlignment = false;
        this.xrlHdr_IntermTelefone.StylePriority.UseBorders = false;
        this.xrlHdr_IntermTelefone.StylePriority.UsePadding = false;
        this.xrlHdr_IntermTelefone.Text = "Telefone";
        this.xrlHdr_IntermTelefone.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valIntermTelefone
        // 
        this.valIntermTelefone.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valIntermTelefone.CanGrow = false;
        this.valIntermTelefone.CanShrink = false;
        this.valIntermTelefone.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "IntermTelefone")});
        this.valIntermTelefone.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valIntermTelefone.ForeColor = System.Drawing.Color.Black;
        this.valIntermTelefone.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 437.7953F);
        this.valIntermTelefone.Name = "valIntermTelefone";
        this.valIntermTelefone.NullValueText = "-";
        this.valIntermTelefone.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valIntermTelefone.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
        this.valIntermTelefone.StylePriority.UseFont = false;
        this.valIntermTelefone.StylePriority.UseForeColor = false;
        this.valIntermTelefone.StylePriority.UseTextAlignment = false;
        this.valIntermTelefone.StylePriority.UseBorders = false;
        this.valIntermTelefone.StylePriority.UsePadding = false;
        this.valIntermTelefone.Text = "";
        this.valIntermTelefone.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_IntermNome
        // 
        this.xrlHdr_IntermNome.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_IntermNome.CanGrow = false;
        this.xrlHdr_IntermNome.CanShrink = false;
        this.xrlHdr_IntermNome.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_IntermNome.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_IntermNome.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 453.1496F);
        this.xrlHdr_IntermNome.Name = "xrlHdr_IntermNome";
        this.xrlHdr_IntermNome.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_IntermNome.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
        this.xrlHdr_IntermNome.StylePriority.UseFont = false;
        this.xrlHdr_IntermNome.StylePriority.UseForeColor = false;
        this.xrlHdr_IntermNome.StylePriority.UseTextAlignment = false;
        this.xrlHdr_IntermNome.StylePriority.UseBorders = false;
        this.xrlHdr_IntermNome.StylePriority.UsePadding = false;
        this.xrlHdr_IntermNome.Text = "Nome / Nome Empresarial";
        this.xrlHdr_IntermNome.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valIntermNome
        // 
        this.valIntermNome.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valIntermNome.CanGrow = false;
        this.valIntermNome.CanShrink = false;
        this.valIntermNome.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "IntermNome")});
        this.valIntermNome.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valIntermNome.ForeColor = System.Drawing.Color.Black;
        this.valIntermNome.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 463.3858F);
        this.valIntermNome.Name = "valIntermNome";
        this.valIntermNome.NullValueText = "-";
        this.valIntermNome.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valIntermNome.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
        this.valIntermNome.StylePriority.UseFont = false;
        this.valIntermNome.StylePriority.UseForeColor = false;
        this.valIntermNome.StylePriority.UseTextAlignment = false;
        this.valIntermNome.StylePriority.UseBorders = false;
        this.valIntermNome.StylePriority.UsePadding = false;
        this.valIntermNome.Text = "";
        this.valIntermNome.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_IntermMunicipio
        // 
        this.xrlHdr_IntermMunicipio.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_IntermMunicipio.CanGrow = false;
        this.xrlHdr_IntermMunicipio.CanShrink = false;
        this.xrlHdr_IntermMunicipio.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_IntermMunicipio.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_IntermMunicipio.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 453.1496F);
        this.xrlHdr_IntermMunicipio.Name = "xrlHdr_IntermMunicipio";
        this.xrlHdr_IntermMunicipio.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_IntermMunicipio.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
        this.xrlHdr_IntermMunicipio.StylePriority.UseFont = false;
        this.xrlHdr_IntermMunicipio.StylePriority.UseForeColor = false;
        this.xrlHdr_IntermMunicipio.StylePriority.UseTextAlignment = false;
        this.xrlHdr_IntermMunicipio.StylePriority.UseBorders = false;
        this.xrlHdr_IntermMunicipio.StylePriority.UsePadding = false;
        this.xrlHdr_IntermMunicipio.Text = "Município / Sigla UF";
        this.xrlHdr_IntermMunicipio.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valIntermMunicipio
        // 
        this.valIntermMunicipio.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valIntermMunicipio.CanGrow = false;
        this.valIntermMunicipio.CanShrink = false;
        this.valIntermMunicipio.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "IntermMunicipio")});
        this.valIntermMunicipio.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valIntermMunicipio.ForeColor = System.Drawing.Color.Black;
        this.valIntermMunicipio.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 463.3858F);
        this.valIntermMunicipio.Name = "valIntermMunicipio";
        this.valIntermMunicipio.NullValueText = "-";
        this.valIntermMunicipio.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valIntermMunicipio.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
        this.valIntermMunicipio.StylePriority.UseFont = false;
        this.valIntermMunicipio.StylePriority.UseForeColor = false;
        this.valIntermMunicipio.StylePriority.UseTextAlignment = false;
        this.valIntermMunicipio.StylePriority.UseBorders = false;
        this.valIntermMunicipio.StylePriority.UsePadding = false;
        this.valIntermMunicipio.Text = "";
        this.valIntermMunicipio.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_IntermCEP
        // 
        this.xrlHdr_IntermCEP.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_IntermCEP.CanGrow = false;
        this.xrlHdr_IntermCEP.CanShrink = false;
        this.xrlHdr_IntermCEP.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_IntermCEP.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_IntermCEP.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 453.1496F);
        this.xrlHdr_IntermCEP.Name = "xrlHdr_IntermCEP";
        this.xrlHdr_IntermCEP.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_IntermCEP.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
        this.xrlHdr_IntermCEP.StylePriority.UseFont = false;
        this.xrlHdr_IntermCEP.StylePriority.UseForeColor = false;
        this.xrlHdr_IntermCEP.StylePriority.UseTextAlignment = false;
        this.xrlHdr_IntermCEP.StylePriority.UseBorders = false;
        this.xrlHdr_IntermCEP.StylePriority.UsePadding = false;
        this.xrlHdr_IntermCEP.Text = "Código IBGE / CEP";
        this.xrlHdr_IntermCEP.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valIntermCEP
        // 
        this.valIntermCEP.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valIntermCEP.CanGrow = false;
        this.valIntermCEP.CanShrink = false;
        this.valIntermCEP.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "IntermCEP")});
        this.valIntermCEP.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valIntermCEP.ForeColor = System.Drawing.Color.Black;
        this.valIntermCEP.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 463.3858F);
        this.valIntermCEP.Name = "valIntermCEP";
        this.valIntermCEP.NullValueText = "-";
        this.valIntermCEP.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valIntermCEP.SizeF = new System.Drawing.SizeF(194.8819F, 12.2047F);
        this.valIntermCEP.StylePriority.UseFont = false;
        this.valIntermCEP.StylePriority.UseForeColor = false;
        this.valIntermCEP.StylePriority.UseTextAlignment = false;
        this.valIntermCEP.StylePriority.UseBorders = false;
        this.valIntermCEP.StylePriority.UsePadding = false;
        this.valIntermCEP.Text = "";
        this.valIntermCEP.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
        // 
        // xrlHdr_IntermEndereco
        // 
        this.xrlHdr_IntermEndereco.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.xrlHdr_IntermEndereco.CanGrow = false;
        this.xrlHdr_IntermEndereco.CanShrink = false;
        this.xrlHdr_IntermEndereco.Font = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
        this.xrlHdr_IntermEndereco.ForeColor = System.Drawing.Color.Black;
        this.xrlHdr_IntermEndereco.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 478.7402F);
        this.xrlHdr_IntermEndereco.Name = "xrlHdr_IntermEndereco";
        this.xrlHdr_IntermEndereco.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.xrlHdr_IntermEndereco.SizeF = new System.Drawing.SizeF(397.6378F, 10.2362F);
        this.xrlHdr_IntermEndereco.StylePriority.UseFont = false;
        this.xrlHdr_IntermEndereco.StylePriority.UseForeColor = false;
        this.xrlHdr_IntermEndereco.StylePriority.UseTextAlignment = false;
        this.xrlHdr_IntermEndereco.StylePriority.UseBorders = false;
        this.xrlHdr_IntermEndereco.StylePriority.UsePadding = false;
        this.xrlHdr_IntermEndereco.Text = "Endereço";
        this.xrlHdr_IntermEndereco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
        // 
        // valIntermEndereco
        // 
        this.valIntermEndereco.Borders = DevExpress.XtraPrinting.BorderSide.None;
        this.valIntermEndereco.CanGrow = false;
        this.valIntermEndereco.CanShrink = false;
        this.valIntermEndereco.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
        this.valIntermEndereco.ForeColor = System.Drawing.Color.Black;
        this.valIntermEndereco.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 488.9764F);
        this.valIntermEndereco.Name = "valIntermEndereco";
        this.valIntermEndereco.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
        this.valIntermEndereco.SizeF = new System.Drawing.SizeF(397.6378F, 12.2047F);
        this.valIntermEndereco.StylePriority.UseFont = false;
        this.valIntermEndereco.StylePriority.UseForeColor = false;
        this.valIntermEndereco.StylePriority.UseTextAlignment = false;
        this.valIntermEndereco.Text = "";
        this.valIntermEndereco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
    }
    }
}
