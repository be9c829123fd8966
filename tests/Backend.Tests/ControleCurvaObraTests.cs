// 010's curve of a work: the spreadsheet its screen exports the chosen months to.
using System;
using System.IO;
using OfficeOpenXml;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Obras.Planejamento.ControleCurvaObra;
using Xunit;

namespace Backend.Tests
{
    public class ControleCurvaObraTests
    {
        [Fact]
        public void ExportingTheSelectionAgainToTheSameFileReplacesIt()
        {
            var caminho = Path.Combine(Path.GetTempPath(), "curva-31470-" + Guid.NewGuid().ToString("N") + ".xlsx");
            var controle = new ControleCurvaObra();
            try
            {
                controle.GerarArquivoSelecao(caminho, new IConstructionCurvePercent[] { new ConstructionCurvePercent { Empresa_cop = 31470, Obra_cop = "CV47", Mes_cop = new DateTime(2024, 3, 1), Percent_cop = 10m } });
                controle.GerarArquivoSelecao(caminho, new IConstructionCurvePercent[] { new ConstructionCurvePercent { Empresa_cop = 31470, Obra_cop = "CV47", Mes_cop = new DateTime(2024, 3, 1), Percent_cop = 25m } });

                using (var pacote = new ExcelPackage(new FileInfo(caminho)))
                {
                    var planilha = Assert.Single(pacote.Workbook.Worksheets);
                    Assert.Equal(25m, Convert.ToDecimal(planilha.Cells["D2"].Value));
                }
            }
            finally
            {
                File.Delete(caminho);
            }
        }
    }
}
