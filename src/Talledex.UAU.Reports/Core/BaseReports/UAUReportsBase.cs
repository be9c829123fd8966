using DevExpress.DataAccess.ObjectBinding;
using DevExpress.XtraReports.UI;
using System;
using System.Collections.Generic;
using System.IO;
using Talledex.UAU.Reports.Core.Contracts;
using Talledex.UAU.Reports.Services.Contracts;
using Talledex.UAU.Reports.Services.Types;

namespace Talledex.UAU.Reports.Core.BaseReports
{
    /// <summary>
    /// Base of the reports that ServiceReportsContext finds by name: loads its data from the
    /// parameters given to Carregar and exports the document.
    /// </summary>
    public abstract class UAUReportsBase : XtraReport, IServiceReportsCore
    {
        private IUAUReportsConnection reportsConnectionSQL;

        // The standard layout every report inherits: a header with the logo, title, subtitle,
        // company, user, date and time; the detail band; a footer with the page count.
        protected PageHeaderBand Cabecario;
        protected DetailBand Detalhes;
        protected PageFooterBand Rodape;
        protected BottomMarginBand FimPagina;
        protected XRTable xrTable1;
        protected XRPictureBox pcLogo;
        protected XRLabel xrlTitulo;
        protected XRLabel xrlSubtitulo;
        protected XRLabel xrlDescricaoEmpresa;
        protected XRLabel xrlCaptionUsuario;
        protected XRLabel xrlCaptionData;
        protected XRLabel xrlCaptionHora;
        protected XRLabel xrlcaptionPage;
        protected XRLabel xrlMarcaUauReports;
        protected XRPageInfo xrtUsuario;
        protected XRPageInfo xrtData;
        protected XRPageInfo xrtHora;
        protected XRPageInfo xrpPageTotal;
        protected XRLine xrlCabecarioLine;
        protected XRLine xrlRodapeLine;
        protected ObjectDataSource UAUDataSource;

        /// <summary>When true (the default) the standard header is filled in: the report title.</summary>
        public bool CarregarControles { get; set; } = true;

        /// <summary>Reports with their own header set this to drop the standard one.</summary>
        public bool RemoverCabecario { get; set; }

        /// <summary>Reports with their own footer set this to drop the standard one.</summary>
        public bool RemoverRodape { get; set; }

        protected UAUReportsBase()
        {
            Cabecario = new PageHeaderBand { Name = "Cabecario" };
            Detalhes = new DetailBand { Name = "Detalhes" };
            Rodape = new PageFooterBand { Name = "Rodape" };
            FimPagina = new BottomMarginBand { Name = "FimPagina" };
            xrTable1 = new XRTable { Name = "xrTable1" };
            pcLogo = new XRPictureBox { Name = "pcLogo" };
            xrlTitulo = new XRLabel { Name = "xrlTitulo" };
            xrlSubtitulo = new XRLabel { Name = "xrlSubtitulo" };
            xrlDescricaoEmpresa = new XRLabel { Name = "xrlDescricaoEmpresa" };
            xrlCaptionUsuario = new XRLabel { Name = "xrlCaptionUsuario", Text = "Usuário:" };
            xrlCaptionData = new XRLabel { Name = "xrlCaptionData", Text = "Data:" };
            xrlCaptionHora = new XRLabel { Name = "xrlCaptionHora", Text = "Hora:" };
            xrlcaptionPage = new XRLabel { Name = "xrlcaptionPage", Text = "Página:" };
            xrlMarcaUauReports = new XRLabel { Name = "xrlMarcaUauReports" };
            xrtUsuario = new XRPageInfo { Name = "xrtUsuario", PageInfo = PageInfo.UserName };
            xrtData = new XRPageInfo { Name = "xrtData", PageInfo = PageInfo.DateTime, Format = "{0:dd/MM/yyyy}" };
            xrtHora = new XRPageInfo { Name = "xrtHora", PageInfo = PageInfo.DateTime, Format = "{0:HH:mm:ss}" };
            xrpPageTotal = new XRPageInfo { Name = "xrpPageTotal", PageInfo = PageInfo.NumberOfTotal };
            xrlCabecarioLine = new XRLine { Name = "xrlCabecarioLine" };
            xrlRodapeLine = new XRLine { Name = "xrlRodapeLine" };
            UAUDataSource = new ObjectDataSource { Name = "UAUDataSource" };

            Cabecario.Controls.AddRange(new XRControl[] { pcLogo, xrlTitulo, xrlSubtitulo, xrlDescricaoEmpresa, xrTable1, xrlCabecarioLine });
            Rodape.Controls.AddRange(new XRControl[] { xrlRodapeLine, xrlMarcaUauReports, xrlcaptionPage, xrpPageTotal });
            Bands.AddRange(new Band[] { Cabecario, Detalhes, Rodape, FimPagina });
        }

        /// <summary>Applies the standard header and footer settings before the document is built.</summary>
        protected void PrepararLayoutPadrao()
        {
            if (CarregarControles)
                xrlTitulo.Text = TituloReport;
            if (RemoverCabecario)
                Bands.Remove(Cabecario);
            if (RemoverRodape)
                Bands.Remove(Rodape);
        }

        public int CodigoEmpresa { get; set; }

        public abstract string TituloReport { get; }

        /// <summary>The connection the report's queries run on.</summary>
        protected IUAUReportsConnection ReportsConnectionSQL
        {
            get { return reportsConnectionSQL ?? (reportsConnectionSQL = new UAUReportsConnectionSQL()); }
        }

        public abstract void Carregar(Dictionary<string, object> parametros);

        /// <summary>Hook for the reports that show a logo; the base report shows none.</summary>
        protected virtual void ObterLogoMarca()
        {
        }

        public MemoryStream ExportarEm(ReportExportsTypes tipo)
        {
            var stream = new MemoryStream();
            switch (tipo)
            {
                case ReportExportsTypes.Pdf:
                    ExportToPdf(stream);
                    break;
                default:
                    throw new NotSupportedException($"Exportação do relatório em {tipo} não disponível.");
            }
            stream.Position = 0;
            return stream;
        }

        public MemoryStream ExportarEmImagem(ReportExportsImageTypes extension)
        {
            throw new NotSupportedException($"Exportação do relatório em imagem {extension} não disponível.");
        }

        public void Imprimir()
        {
            CreateDocument();
        }
    }

    /// <summary>A report whose data source is an object (a model or a list of models).</summary>
    public abstract class UAUReportsObject : UAUReportsBase
    {
        private float topoLinhas;

        /// <summary>Adds to the detail band a label holding the text, under the ones added before it.</summary>
        protected void AdicionarLinha(string texto)
        {
            Detalhes.Controls.Add(new XRLabel { Text = texto, TopF = topoLinhas, WidthF = 750, HeightF = 15 });
            topoLinhas += 15;
            Detalhes.HeightF = topoLinhas;
        }

        /// <summary>Binds the data and builds the document.</summary>
        protected void StartReport(object dataSource)
        {
            DataSource = dataSource;
            PrepararLayoutPadrao();
            ObterLogoMarca();
            CreateDocument();
        }
    }

    /// <summary>A report whose data source is the result of a query.</summary>
    public abstract class UAUReportsQuery : UAUReportsBase
    {
        /// <summary>Builds the document from the report's own data adapter.</summary>
        protected void StartReport()
        {
            PrepararLayoutPadrao();
            ObterLogoMarca();
            CreateDocument();
        }
    }
}
