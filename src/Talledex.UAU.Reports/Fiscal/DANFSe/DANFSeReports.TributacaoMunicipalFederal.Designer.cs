using Talledex.UAU.Reports.Core.Base;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Core.Extensions;
using Talledex.UAU.Reports.Fiscal.Helpers;
using System.Drawing;
using Talledex.UAU.Interfaces.Infra.SecurityManager;
using Talledex.UAU.Helpers.LegacyCalls;
using DevExpress.XtraReports.UI;
using Talledex.UAU.Repositorio.RepositorioWeb;
using Talledex.UAU.DAL.Fiscal.Xml.Estruturas;
using Talledex.UAU.Reports.Services.Models;
using LibCore.Fiscal.Dominio.DocumentosFiscais.DocumentosEletronicos.XML.Conteiner;
using DevExpress.XtraReports.Parameters;

namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    public partial class DANFSeReports : UAUReportsObject
    {
        #region Field Declarations

        private void InitializeComponentPart6()
        {
            //
            // xrlHdr_IssNumProcessoSuspensao
            //
            this.xrlHdr_IssNumProcessoSuspensao.CanGrow = false;
            this.xrlHdr_IssNumProcessoSuspensao.CanShrink = false;
            this.xrlHdr_IssNumProcessoSuspensao.StylePriority.UseFont = false;
            this.xrlHdr_IssNumProcessoSuspensao.StylePriority.UseForeColor = false;
            this.xrlHdr_IssNumProcessoSuspensao.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssNumProcessoSuspensao.StylePriority.UseBorders = false;
            this.xrlHdr_IssNumProcessoSuspensao.StylePriority.UsePadding = false;
            // 
            // valIssNumProcessoSuspensao
            // 
            this.valIssNumProcessoSuspensao.Name = "valIssNumProcessoSuspensao";
            this.valIssNumProcessoSuspensao.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 652.3622F);
            this.valIssNumProcessoSuspensao.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssNumProcessoSuspensao.Text = "";
            this.valIssNumProcessoSuspensao.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssNumProcessoSuspensao.ForeColor = Color.Black;
            this.valIssNumProcessoSuspensao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssNumProcessoSuspensao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssNumProcessoSuspensao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssNumProcessoSuspensao.CanGrow = false;
            this.valIssNumProcessoSuspensao.CanShrink = false;
            this.valIssNumProcessoSuspensao.StylePriority.UseFont = false;
            this.valIssNumProcessoSuspensao.StylePriority.UseForeColor = false;
            this.valIssNumProcessoSuspensao.StylePriority.UseTextAlignment = false;
            this.valIssNumProcessoSuspensao.StylePriority.UseBorders = false;
            this.valIssNumProcessoSuspensao.StylePriority.UsePadding = false;
            this.valIssNumProcessoSuspensao.DataBindings.Add(new XRBinding("Text", null, "IssNumProcessoSuspensao"));
            this.valIssNumProcessoSuspensao.NullValueText = "-";

            //
            // xrlHdr_IssBeneficioMunicipal
            //
            this.xrlHdr_IssBeneficioMunicipal.Name = "xrlHdr_IssBeneficioMunicipal";
            this.xrlHdr_IssBeneficioMunicipal.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 673.6221F);
            this.xrlHdr_IssBeneficioMunicipal.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssBeneficioMunicipal.Text = "Benefício Municipal";
            this.xrlHdr_IssBeneficioMunicipal.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_IssBeneficioMunicipal.ForeColor = Color.Black;
            this.xrlHdr_IssBeneficioMunicipal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssBeneficioMunicipal.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssBeneficioMunicipal.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssBeneficioMunicipal.CanGrow = false;
            this.xrlHdr_IssBeneficioMunicipal.CanShrink = false;
            this.xrlHdr_IssBeneficioMunicipal.StylePriority.UseFont = false;
            this.xrlHdr_IssBeneficioMunicipal.StylePriority.UseForeColor = false;
            this.xrlHdr_IssBeneficioMunicipal.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssBeneficioMunicipal.StylePriority.UseBorders = false;
            this.xrlHdr_IssBeneficioMunicipal.StylePriority.UsePadding = false;
            // 
            // valIssBeneficioMunicipal
            // 
            this.valIssBeneficioMunicipal.Name = "valIssBeneficioMunicipal";
            this.valIssBeneficioMunicipal.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 683.8583F);
            this.valIssBeneficioMunicipal.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssBeneficioMunicipal.Text = "";
            this.valIssBeneficioMunicipal.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssBeneficioMunicipal.ForeColor = Color.Black;
            this.valIssBeneficioMunicipal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssBeneficioMunicipal.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssBeneficioMunicipal.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssBeneficioMunicipal.CanGrow = false;
            this.valIssBeneficioMunicipal.CanShrink = false;
            this.valIssBeneficioMunicipal.StylePriority.UseFont = false;
            this.valIssBeneficioMunicipal.StylePriority.UseForeColor = false;
            this.valIssBeneficioMunicipal.StylePriority.UseTextAlignment = false;
            this.valIssBeneficioMunicipal.StylePriority.UseBorders = false;
            this.valIssBeneficioMunicipal.StylePriority.UsePadding = false;
            this.valIssBeneficioMunicipal.DataBindings.Add(new XRBinding("Text", null, "IssBeneficioMunicipal"));
            this.valIssBeneficioMunicipal.NullValueText = "-";
            // 
            // xrlHdr_IssCalculoBM
            // 
            this.xrlHdr_IssCalculoBM.Name = "xrlHdr_IssCalculoBM";
            this.xrlHdr_IssCalculoBM.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 673.6221F);
            this.xrlHdr_IssCalculoBM.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssCalculoBM.Text = "Cálculo do BM";
            this.xrlHdr_IssCalculoBM.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_IssCalculoBM.ForeColor = Color.Black;
            this.xrlHdr_IssCalculoBM.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssCalculoBM.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssCalculoBM.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssCalculoBM.CanGrow = false;
            this.xrlHdr_IssCalculoBM.CanShrink = false;
            this.xrlHdr_IssCalculoBM.StylePriority.UseFont = false;
            this.xrlHdr_IssCalculoBM.StylePriority.UseForeColor = false;
            this.xrlHdr_IssCalculoBM.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssCalculoBM.StylePriority.UseBorders = false;
            this.xrlHdr_IssCalculoBM.StylePriority.UsePadding = false;
            // 
            // valIssCalculoBM
            // 
            this.valIssCalculoBM.Name = "valIssCalculoBM";
            this.valIssCalculoBM.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 683.8583F);
            this.valIssCalculoBM.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssCalculoBM.Text = "";
            this.valIssCalculoBM.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssCalculoBM.ForeColor = Color.Black;
            this.valIssCalculoBM.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssCalculoBM.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssCalculoBM.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssCalculoBM.CanGrow = false;
            this.valIssCalculoBM.CanShrink = false;
            this.valIssCalculoBM.StylePriority.UseFont = false;
            this.valIssCalculoBM.StylePriority.UseForeColor = false;
            this.valIssCalculoBM.StylePriority.UseTextAlignment = false;
            this.valIssCalculoBM.StylePriority.UseBorders = false;
            this.valIssCalculoBM.StylePriority.UsePadding = false;
            this.valIssCalculoBM.DataBindings.Add(new XRBinding("Text", null, "IssCalculoBM"));
            this.valIssCalculoBM.NullValueText = "-";
            // 
            // xrlHdr_IssTotalDeducoes
            // 
            this.xrlHdr_IssTotalDeducoes.Name = "xrlHdr_IssTotalDeducoes";
            this.xrlHdr_IssTotalDeducoes.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 673.6221F);
            this.xrlHdr_IssTotalDeducoes.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssTotalDeducoes.Text = "Total Deduções/Reduções";
            this.xrlHdr_IssTotalDeducoes.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_IssTotalDeducoes.ForeColor = Color.Black;
            this.xrlHdr_IssTotalDeducoes.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssTotalDeducoes.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssTotalDeducoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssTotalDeducoes.CanGrow = false;
            this.xrlHdr_IssTotalDeducoes.CanShrink = false;
            this.xrlHdr_IssTotalDeducoes.StylePriority.UseFont = false;
            this.xrlHdr_IssTotalDeducoes.StylePriority.UseForeColor = false;
            this.xrlHdr_IssTotalDeducoes.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssTotalDeducoes.StylePriority.UseBorders = false;
            this.xrlHdr_IssTotalDeducoes.StylePriority.UsePadding = false;
            // 
            // valIssTotalDeducoes
            // 
            this.valIssTotalDeducoes.Name = "valIssTotalDeducoes";
            this.valIssTotalDeducoes.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 683.8583F);
            this.valIssTotalDeducoes.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssTotalDeducoes.Text = "";
            this.valIssTotalDeducoes.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssTotalDeducoes.ForeColor = Color.Black;
            this.valIssTotalDeducoes.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIssTotalDeducoes.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssTotalDeducoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssTotalDeducoes.CanGrow = false;
            this.valIssTotalDeducoes.CanShrink = false;
            this.valIssTotalDeducoes.StylePriority.UseFont = false;
            this.valIssTotalDeducoes.StylePriority.UseForeColor = false;
            this.valIssTotalDeducoes.StylePriority.UseTextAlignment = false;
            this.valIssTotalDeducoes.StylePriority.UseBorders = false;
            this.valIssTotalDeducoes.StylePriority.UsePadding = false;
            this.valIssTotalDeducoes.DataBindings.Add(new XRBinding("Text", null, "IssTotalDeducoes", "R$ {0}"));
            this.valIssTotalDeducoes.NullValueText = "R$ -";
            // 
            // xrlHdr_IssDescontoIncondicionado
            // 
            this.xrlHdr_IssDescontoIncondicionado.Name = "xrlHdr_IssDescontoIncondicionado";
            this.xrlHdr_IssDescontoIncondicionado.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 673.6221F);
            this.xrlHdr_IssDescontoIncondicionado.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssDescontoIncondicionado.Text = "Desconto Incondicionado";
            this.xrlHdr_IssDescontoIncondicionado.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_IssDescontoIncondicionado.ForeColor = Color.Black;
            this.xrlHdr_IssDescontoIncondicionado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssDescontoIncondicionado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssDescontoIncondicionado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssDescontoIncondicionado.CanGrow = false;
            this.xrlHdr_IssDescontoIncondicionado.CanShrink = false;
            this.xrlHdr_IssDescontoIncondicionado.StylePriority.UseFont = false;
            this.xrlHdr_IssDescontoIncondicionado.StylePriority.UseForeColor = false;
            this.xrlHdr_IssDescontoIncondicionado.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssDescontoIncondicionado.StylePriority.UseBorders = false;
            this.xrlHdr_IssDescontoIncondicionado.StylePriority.UsePadding = false;

            //
            // valIssDescontoIncondicionado
            //
            this.valIssDescontoIncondicionado.Name = "valIssDescontoIncondicionado";
            this.valIssDescontoIncondicionado.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 683.8583F);
            this.valIssDescontoIncondicionado.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssDescontoIncondicionado.Text = "";
            this.valIssDescontoIncondicionado.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssDescontoIncondicionado.ForeColor = Color.Black;
            this.valIssDescontoIncondicionado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIssDescontoIncondicionado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssDescontoIncondicionado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssDescontoIncondicionado.CanGrow = false;
            this.valIssDescontoIncondicionado.CanShrink = false;
            this.valIssDescontoIncondicionado.StylePriority.UseFont = false;
            this.valIssDescontoIncondicionado.StylePriority.UseForeColor = false;
            this.valIssDescontoIncondicionado.StylePriority.UseTextAlignment = false;
            this.valIssDescontoIncondicionado.StylePriority.UseBorders = false;
            this.valIssDescontoIncondicionado.StylePriority.UsePadding = false;
            this.valIssDescontoIncondicionado.DataBindings.Add(new XRBinding("Text", null, "IssDescontoIncondicionado", "R$ {0}"));
            this.valIssDescontoIncondicionado.NullValueText = "R$ -";
            //
            // xrlHdr_IssBaseCalculo 
            //
            this.xrlHdr_IssBaseCalculo.Name = "xrlHdr_IssBaseCalculo";
            this.xrlHdr_IssBaseCalculo.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 705.1181F);
            this.xrlHdr_IssBaseCalculo.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssBaseCalculo.Text = "BC ISSQN";
            this.xrlHdr_IssBaseCalculo.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_IssBaseCalculo.ForeColor = Color.Black;
            this.xrlHdr_IssBaseCalculo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssBaseCalculo.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssBaseCalculo.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssBaseCalculo.CanGrow = false;
            this.xrlHdr_IssBaseCalculo.CanShrink = false;
            this.xrlHdr_IssBaseCalculo.StylePriority.UseFont = false;
            this.xrlHdr_IssBaseCalculo.StylePriority.UseForeColor = false;
            this.xrlHdr_IssBaseCalculo.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssBaseCalculo.StylePriority.UseBorders = false;
            this.xrlHdr_IssBaseCalculo.StylePriority.UsePadding = false;

            //
            // valIssBaseCalculo 
            // 
            this.valIssBaseCalculo.Name = "valIssBaseCalculo";
            this.valIssBaseCalculo.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 715.3544F);
            this.valIssBaseCalculo.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssBaseCalculo.Text = "";
            this.valIssBaseCalculo.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssBaseCalculo.ForeColor = Color.Black;
            this.valIssBaseCalculo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIssBaseCalculo.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssBaseCalculo.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssBaseCalculo.CanGrow = false;
            this.valIssBaseCalculo.CanShrink = false;
            this.valIssBaseCalculo.StylePriority.UseFont = false;
            this.valIssBaseCalculo.StylePriority.UseForeColor = false;
            this.valIssBaseCalculo.StylePriority.UseTextAlignment = false;
            this.valIssBaseCalculo.StylePriority.UseBorders = false;
            this.valIssBaseCalculo.StylePriority.UsePadding = false;
            this.valIssBaseCalculo.DataBindings.Add(new XRBinding("Text", null, "IssBaseCalculo", "R$ {0}"));
            this.valIssBaseCalculo.NullValueText = "R$ -";

            //
            // xrlHdr_IssAliquota
            //
            this.xrlHdr_IssAliquota.Name = "xrlHdr_IssAliquota";
            this.xrlHdr_IssAliquota.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 705.1181F);
            this.xrlHdr_IssAliquota.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssAliquota.Text = "Alíquota Aplicada";
            this.xrlHdr_IssAliquota.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_IssAliquota.ForeColor = Color.Black;
            this.xrlHdr_IssAliquota.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssAliquota.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssAliquota.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssAliquota.CanGrow = false;
            this.xrlHdr_IssAliquota.CanShrink = false;
            this.xrlHdr_IssAliquota.StylePriority.UseFont = false;
            this.xrlHdr_IssAliquota.StylePriority.UseForeColor = false;
            this.xrlHdr_IssAliquota.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssAliquota.StylePriority.UseBorders = false;
            this.xrlHdr_IssAliquota.StylePriority.UsePadding = false;
            // 
            // valIssAliquota
            // 
            this.valIssAliquota.Name = "valIssAliquota";
            this.valIssAliquota.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 715.354371F);
            this.valIssAliquota.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssAliquota.Text = "";
            this.valIssAliquota.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssAliquota.ForeColor = Color.Black;
            this.valIssAliquota.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIssAliquota.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssAliquota.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssAliquota.CanGrow = false;
            this.valIssAliquota.CanShrink = false;
            this.valIssAliquota.StylePriority.UseFont = false;
            this.valIssAliquota.StylePriority.UseForeColor = false;
            this.valIssAliquota.StylePriority.UseTextAlignment = false;
            this.valIssAliquota.StylePriority.UseBorders = false;
            this.valIssAliquota.StylePriority.UsePadding = false;
            this.valIssAliquota.DataBindings.Add(new XRBinding("Text", null, "IssAliquota"));
            this.valIssAliquota.NullValueText = "-";
            this.valIssAliquota.BeforePrint += new System.Drawing.Printing.PrintEventHandler(ValPercent_BeforePrint);
            // 
            // xrlHdr_IssRetencao
            // 
            this.xrlHdr_IssRetencao.Name = "xrlHdr_IssRetencao";
            this.xrlHdr_IssRetencao.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 705.1181F);
            this.xrlHdr_IssRetencao.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssRetencao.Text = "Retenção do ISSQN";
            this.xrlHdr_IssRetencao.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_IssRetencao.ForeColor = Color.Black;
            this.xrlHdr_IssRetencao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssRetencao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssRetencao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssRetencao.CanGrow = false;
            this.xrlHdr_IssRetencao.CanShrink = false;
            this.xrlHdr_IssRetencao.StylePriority.UseFont = false;
            this.xrlHdr_IssRetencao.StylePriority.UseForeColor = false;
            this.xrlHdr_IssRetencao.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssRetencao.StylePriority.UseBorders = false;
            this.xrlHdr_IssRetencao.StylePriority.UsePadding = false;
            // 
            // valIssRetencao
            // 
            this.valIssRetencao.Name = "valIssRetencao";
            this.valIssRetencao.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 715.354371F);
            this.valIssRetencao.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssRetencao.Text = "";
            this.valIssRetencao.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssRetencao.ForeColor = Color.Black;
            this.valIssRetencao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valIssRetencao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssRetencao.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssRetencao.CanGrow = false;
            this.valIssRetencao.CanShrink = false;
            this.valIssRetencao.StylePriority.UseFont = false;
            this.valIssRetencao.StylePriority.UseForeColor = false;
            this.valIssRetencao.StylePriority.UseTextAlignment = false;
            this.valIssRetencao.StylePriority.UseBorders = false;
            this.valIssRetencao.StylePriority.UsePadding = false;
            this.valIssRetencao.DataBindings.Add(new XRBinding("Text", null, "IssRetencao"));
            this.valIssRetencao.NullValueText = "-";
            //
            // xrlHdr_IssApurado
            //
            this.xrlHdr_IssApurado.Name = "xrlHdr_IssApurado";
            this.xrlHdr_IssApurado.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 705.1181F);
            this.xrlHdr_IssApurado.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_IssApurado.Text = "ISSQN Apurado";
            this.xrlHdr_IssApurado.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_IssApurado.ForeColor = Color.Black;
            this.xrlHdr_IssApurado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_IssApurado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_IssApurado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_IssApurado.CanGrow = false;
            this.xrlHdr_IssApurado.CanShrink = false;
            this.xrlHdr_IssApurado.StylePriority.UseFont = false;
            this.xrlHdr_IssApurado.StylePriority.UseForeColor = false;
            this.xrlHdr_IssApurado.StylePriority.UseTextAlignment = false;
            this.xrlHdr_IssApurado.StylePriority.UseBorders = false;
            this.xrlHdr_IssApurado.StylePriority.UsePadding = false;
            // 
            // valIssApurado
            // 
            this.valIssApurado.Name = "valIssApurado";
            this.valIssApurado.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 715.354371F);
            this.valIssApurado.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valIssApurado.Text = "";
            this.valIssApurado.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valIssApurado.ForeColor = Color.Black;
            this.valIssApurado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valIssApurado.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valIssApurado.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valIssApurado.CanGrow = false;
            this.valIssApurado.CanShrink = false;
            this.valIssApurado.StylePriority.UseFont = false;
            this.valIssApurado.StylePriority.UseForeColor = false;
            this.valIssApurado.StylePriority.UseTextAlignment = false;
            this.valIssApurado.StylePriority.UseBorders = false;
            this.valIssApurado.StylePriority.UsePadding = false;
            this.valIssApurado.DataBindings.Add(new XRBinding("Text", null, "IssApurado", "R$ {0}"));
            this.valIssApurado.NullValueText = "R$ -";

            //
            // lblIssqnMsg
            //
            this.lblIssqnMsg.Name = "lblIssqnMsg";
            this.lblIssqnMsg.LocationFloat = new DevExpress.Utils.PointFloat(0F, 609.0551F);
            this.lblIssqnMsg.SizeF = new System.Drawing.SizeF(811.0236F, 125.9843F);
            this.lblIssqnMsg.Text = "TRIBUTAÇÃO MUNICIPAL (ISSQN) - OPERAÇÃO NÃO SUJEITA AO ISSQN";
            this.lblIssqnMsg.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Regular);
            this.lblIssqnMsg.ForeColor = Color.Black;
            this.lblIssqnMsg.BackColor = Color.Transparent;
            this.lblIssqnMsg.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.lblIssqnMsg.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.lblIssqnMsg.Visible = false;
            this.lblIssqnMsg.StylePriority.UseFont = false;
            this.lblIssqnMsg.StylePriority.UseForeColor = false;
            this.lblIssqnMsg.StylePriority.UseTextAlignment = false;
            this.lblIssqnMsg.StylePriority.UseBorders = false;
            this.lblIssqnMsg.StylePriority.UseBackColor = false;

            //
            // xrlBlocoTribFed
            //
            this.xrlBlocoTribFed.Name = "xrlBlocoTribFed";
            this.xrlBlocoTribFed.LocationFloat = new DevExpress.Utils.PointFloat(0F, 735.0394F);
            this.xrlBlocoTribFed.SizeF = new System.Drawing.SizeF(811.0236F, 62.9921F);
            this.xrlBlocoTribFed.Text = "";
            this.xrlBlocoTribFed.ForeColor = Color.Black;
            this.xrlBlocoTribFed.BackColor = Color.Transparent;
            this.xrlBlocoTribFed.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoTribFed.BorderWidth = 0.5F;
            this.xrlBlocoTribFed.BorderColor = Color.Black;
            this.xrlBlocoTribFed.CanGrow = false;
            this.xrlBlocoTribFed.CanShrink = false;
            this.xrlBlocoTribFed.StylePriority.UseForeColor = false;
            this.xrlBlocoTribFed.StylePriority.UseBorders = false;
            this.xrlBlocoTribFed.StylePriority.UseBorderWidth = false;
            this.xrlBlocoTribFed.StylePriority.UseBorderColor = false;
            this.xrlBlocoTribFed.StylePriority.UseBackColor = false;
            //
            // xrlTitBlocoTribFed
            //
            this.xrlTitBlocoTribFed.Name = "xrlTitBlocoTribFed";
            this.xrlTitBlocoTribFed.LocationFloat = new DevExpress.Utils.PointFloat(0F, 735.0394F);
            this.xrlTitBlocoTribFed.SizeF = new System.Drawing.SizeF(202.7559F, 25.5906F);
            this.xrlTitBlocoTribFed.Text = "TRIBUTAÇÃO FEDERAL (EXCETO CBS)";
            this.xrlTitBlocoTribFed.Font = new Font("Arial", 7F, FontStyle.Bold);
            this.xrlTitBlocoTribFed.ForeColor = Color.Black;
            this.xrlTitBlocoTribFed.BackColor = Color.FromArgb(242, 242, 242);
            this.xrlTitBlocoTribFed.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrlTitBlocoTribFed.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitBlocoTribFed.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 0, 0, 0, 100F);
            this.xrlTitBlocoTribFed.CanGrow = false;
            this.xrlTitBlocoTribFed.CanShrink = false;
            this.xrlTitBlocoTribFed.StylePriority.UseFont = false;
            this.xrlTitBlocoTribFed.StylePriority.UseForeColor = false;
            this.xrlTitBlocoTribFed.StylePriority.UseTextAlignment = false;
            this.xrlTitBlocoTribFed.StylePriority.UseBorders = false;
            this.xrlTitBlocoTribFed.StylePriority.UseBackColor = false;
            this.xrlTitBlocoTribFed.StylePriority.UsePadding = false;

            //
            // xrlHdr_FedIRRF
            //
            this.xrlHdr_FedIRRF.Name = "xrlHdr_FedIRRF";
            this.xrlHdr_FedIRRF.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 736.6142F);
            this.xrlHdr_FedIRRF.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_FedIRRF.Text = "IRRF";
            this.xrlHdr_FedIRRF.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_FedIRRF.ForeColor = Color.Black;
            this.xrlHdr_FedIRRF.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_FedIRRF.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_FedIRRF.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_FedIRRF.CanGrow = false;
            this.xrlHdr_FedIRRF.CanShrink = false;
            this.xrlHdr_FedIRRF.StylePriority.UseFont = false;
            this.xrlHdr_FedIRRF.StylePriority.UseForeColor = false;
            this.xrlHdr_FedIRRF.StylePriority.UseTextAlignment = false;
            this.xrlHdr_FedIRRF.StylePriority.UseBorders = false;
            this.xrlHdr_FedIRRF.StylePriority.UsePadding = false;
            //
            // valFedIRRF
            //
            this.valFedIRRF.Name = "valFedIRRF";
            this.valFedIRRF.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 746.8504F);
            this.valFedIRRF.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valFedIRRF.Text = "";
            this.valFedIRRF.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valFedIRRF.ForeColor = Color.Black;
            this.valFedIRRF.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valFedIRRF.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valFedIRRF.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valFedIRRF.CanGrow = false;
            this.valFedIRRF.CanShrink = false;
            this.valFedIRRF.StylePriority.UseFont = false;
            this.valFedIRRF.StylePriority.UseForeColor = false;
            this.valFedIRRF.StylePriority.UseTextAlignment = false;
            this.valFedIRRF.StylePriority.UseBorders = false;
            this.valFedIRRF.StylePriority.UsePadding = false;
            this.valFedIRRF.DataBindings.Add(new XRBinding("Text", null, "FedIRRF", "R$ {0}"));
            this.valFedIRRF.NullValueText = "R$ -";

            //
            // xrlHdr_FedContribPrevidenciaria
            //
            this.xrlHdr_FedContribPrevidenciaria.Name = "xrlHdr_FedContribPrevidenciaria";
            this.xrlHdr_FedContribPrevidenciaria.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 736.6142F);
            this.xrlHdr_FedContribPrevidenciaria.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_FedContribPrevidenciaria.Text = "Contribuição Previdenciária - Retida";
            this.xrlHdr_FedContribPrevidenciaria.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_FedContribPrevidenciaria.ForeColor = Color.Black;
            this.xrlHdr_FedContribPrevidenciaria.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_FedContribPrevidenciaria.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_FedContribPrevidenciaria.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_FedContribPrevidenciaria.CanGrow = false;
            this.xrlHdr_FedContribPrevidenciaria.CanShrink = false;
            this.xrlHdr_FedContribPrevidenciaria.StylePriority.UseFont = false;
            this.xrlHdr_FedContribPrevidenciaria.StylePriority.UseForeColor = false;
            this.xrlHdr_FedContribPrevidenciaria.StylePriority.UseTextAlignment = false;
            this.xrlHdr_FedContribPrevidenciaria.StylePriority.UseBorders = false;
            this.xrlHdr_FedContribPrevidenciaria.StylePriority.UsePadding = false;
            //
            // valFedContribPrevidenciaria
            //
            this.valFedContribPrevidenciaria.Name = "valFedContribPrevidenciaria";
            this.valFedContribPrevidenciaria.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 746.8504F);
            this.valFedContribPrevidenciaria.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valFedContribPrevidenciaria.Text = "";
            this.valFedContribPrevidenciaria.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valFedContribPrevidenciaria.ForeColor = Color.Black;
            this.valFedContribPrevidenciaria.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valFedContribPrevidenciaria.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valFedContribPrevidenciaria.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valFedContribPrevidenciaria.CanGrow = false;
            this.valFedContribPrevidenciaria.CanShrink = false;
            this.valFedContribPrevidenciaria.StylePriority.UseFont = false;
            this.valFedContribPrevidenciaria.StylePriority.UseForeColor = false;
            this.valFedContribPrevidenciaria.StylePriority.UseTextAlignment = false;
            this.valFedContribPrevidenciaria.StylePriority.UseBorders = false;
            this.valFedContribPrevidenciaria.StylePriority.UsePadding = false;
            this.valFedContribPrevidenciaria.DataBindings.Add(new XRBinding("Text", null, "FedContribPrevidenciaria", "R$ {0}"));
            this.valFedContribPrevidenciaria.NullValueText = "R$ -";
            //
            // xrlHdr_FedContribSociais
            //
            this.xrlHdr_FedContribSociais.Name = "xrlHdr_FedContribSociais";
            this.xrlHdr_FedContribSociais.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 736.6142F);
            this.xrlHdr_FedContribSociais.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_FedContribSociais.Text = "Contribuições Sociais - Retidas";
            this.xrlHdr_FedContribSociais.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_FedContribSociais.ForeColor = Color.Black;
            this.xrlHdr_FedContribSociais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_FedContribSociais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_FedContribSociais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_FedContribSociais.CanGrow = false;
            this.xrlHdr_FedContribSociais.CanShrink = false;
            this.xrlHdr_FedContribSociais.StylePriority.UseFont = false;
            this.xrlHdr_FedContribSociais.StylePriority.UseForeColor = false;
            this.xrlHdr_FedContribSociais.StylePriority.UseTextAlignment = false;
            this.xrlHdr_FedContribSociais.StylePriority.UseBorders = false;
            this.xrlHdr_FedContribSociais.StylePriority.UsePadding = false;
            //
            // valFedContribSociais
            //
            this.valFedContribSociais.Name = "valFedContribSociais";
            this.valFedContribSociais.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 746.8504F);
            this.valFedContribSociais.SizeF = new System.Drawing.SizeF(194.8819F, 18.1102F);
            this.valFedContribSociais.Text = "";
            this.valFedContribSociais.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular);
            this.valFedContribSociais.ForeColor = Color.Black;
            this.valFedContribSociais.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.valFedContribSociais.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.valFedContribSociais.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valFedContribSociais.CanGrow = false;
            this.valFedContribSociais.CanShrink = false;
            this.valFedContribSociais.StylePriority.UseFont = false;
            this.valFedContribSociais.StylePriority.UseForeColor = false;
            this.valFedContribSociais.StylePriority.UseTextAlignment = false;
            this.valFedContribSociais.StylePriority.UseBorders = false;
            this.valFedContribSociais.StylePriority.UsePadding = false;
            this.valFedContribSociais.DataBindings.Add(new XRBinding("Text", null, "FedContribSociais", "R$ {0}"));
            this.valFedContribSociais.NullValueText = "R$ -";
            //
            // xrlHdr_FedPisDebito
            //
            this.xrlHdr_FedPisDebito.Name = "xrlHdr_FedPisDebito";
            this.xrlHdr_FedPisDebito.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 768.1103F);
            this.xrlHdr_FedPisDebito.SizeF = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_FedPisDebito.Text = "PIS - Débito Apuração Própria";
            this.xrlHdr_FedPisDebito.Font = new Font("Arial", 6F, FontStyle.Bold);
            this.xrlHdr_FedPisDebito.ForeColor = Color.Black;
            this.xrlHdr_FedPisDebito.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_FedPisDebito.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_FedPisDebito.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_FedPisDebito.CanGrow = false;
            this.xrlHdr_FedPisDebito.CanShrink = false;
            this.xrlHdr_FedPisDebito.StylePriority.UseFont = false;
            this.xrlHdr_FedPisDebito.StylePriority.UseForeColor = false;
            this.xrlHdr_FedPisDebito.StylePriority.UseTextAlignment = false;
            this.xrlHdr_FedPisDebito.StylePriority.UseBorders = false;
            this.xrlHdr_FedPisDebito.StylePriority.UsePadding = false;
            // 
            // valFedPisDebito
            // 
            this.valFedPisDebito.Name = "valFedPisDebito";
            this.valFedPisDebito.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 778.3465F);
        }
        #endregion
    }
}
