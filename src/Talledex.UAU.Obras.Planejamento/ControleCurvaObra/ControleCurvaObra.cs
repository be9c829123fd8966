/*
 * Reads and writes construction curve projections, which are percentages per month for each
 * company and work code, through IControleCurvaObraService, and moves them to and from a one-sheet
 * Excel workbook with EPPlus. Each data method opens its own unit of work, and the writing ones
 * wrap the service call in Begin and Commit. The two import methods share one path:
 * ExtraiDadosPlanilha reads the sheet rows as text, the rows are grouped by company and work, and
 * each group is checked for code format, permission and existence. RealizaValidacoesItem then
 * writes each valid file percentage into the matching projection loaded by ConsultarProjecoes. The
 * result is an ImportacaoRetorno with the success flag, the collected messages, the accepted
 * company|work pairs and the updated projections, which the import methods return without saving.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Obras.Planejamento.Interfaces.ControleCurvaObra;
using Talledex.UAU.Utils.Excel.ExtensionsUAU;
using OfficeOpenXml;
using OfficeOpenXml.Style;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;

namespace Talledex.UAU.Obras.Planejamento.ControleCurvaObra
{
    /// <summary>
    /// Has no fields, so every call stands alone and nothing stays open between calls.
    /// </summary>
    public class ControleCurvaObra : IControleCurvaObra
    {
        /// <summary>
        /// Passes the obras filter unchanged to GetDates and returns its pair of dates; there is no
        /// Begin or Commit because nothing is written.
        /// </summary>
        public Tuple<DateTime, DateTime> ConsultarDatasObra(string obras)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IControleCurvaObraService>().GetDates(obras);
            }
        }

        /// <summary>
        /// Within this class, callers build the obras filter as company code, a pipe and a work
        /// code, for example "1|A01". A null result from the service becomes an empty list, so
        /// callers can use ToList and Count without a null check.
        /// </summary>
        public IEnumerable<IConstructionCurvePercentDto> ConsultarProjecoes(string obras)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var projecoes = uow.NewService<IControleCurvaObraService>().GetProjections(obras);
                if (projecoes == null)
                {
                    return new List<IConstructionCurvePercentDto>();
                }

                return projecoes;
            }
        }

        /// <summary>
        /// Applies the same null-to-empty rule as ConsultarProjecoes, here for the projections
        /// already stored for the given company and works.
        /// </summary>
        public IEnumerable<IConstructionCurvePercent> ConsultarProjecoesSalvas(int empresa, string obras)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var projecoes = uow.NewService<IControleCurvaObraService>()
                    .GetSavedProjectionsByCompanyAndConstruction(empresa, obras);
                if (projecoes == null)
                {
                    return new List<IConstructionCurvePercent>();
                }

                return projecoes;
            }
        }

        /// <summary>
        /// Returns the stored history of one projection id, or an empty list when the service gives
        /// null.
        /// </summary>
        public IEnumerable<IConstructionCurvePercentHistory> ConsultarProjecoesHistorico(int idProjecao)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var projecoes = uow.NewService<IControleCurvaObraService>().GetProjectionsHistory(idProjecao);
                if (projecoes == null)
                {
                    return new List<IConstructionCurvePercentHistory>();
                }

                return projecoes;
            }
        }

        /// <summary>
        /// Deletes the curve of one company and work between Begin and Commit; Commit runs only if
        /// DeleteConstructionCurve returns without throwing.
        /// </summary>
        public void ExcluirCurvaObra(int empresa, string obra)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IControleCurvaObraService>();
                uow.Begin();
                service.DeleteConstructionCurve(empresa, obra);
                uow.Commit();
            }
        }

        /// <summary>
        /// An empty array returns before any unit of work is opened; a null array throws
        /// NullReferenceException at the Length check.
        /// </summary>
        public void GravarProjecoes(IConstructionCurvePercent[] projecoes)
        {
            if (projecoes.Length <= 0)
            {
                return;
            }

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IControleCurvaObraService>();
                uow.Begin();
                service.SaveProjections(projecoes.ToArray());
                uow.Commit();
            }
        }

        /// <summary>
        /// Returns a new IConstructionCurvePercent from FabricaServicos; nothing is read or saved.
        /// </summary>
        public IConstructionCurvePercent NovaProjecao()
        {
            return FabricaServicos.CriarInstanciaObjeto<IConstructionCurvePercent>();
        }

        /// <summary>
        /// Returns a new IConstructionCurvePercentHistory from FabricaServicos; nothing is read or
        /// saved.
        /// </summary>
        public IConstructionCurvePercentHistory NovaProjecaoHistorico()
        {
            return FabricaServicos.CriarInstanciaObjeto<IConstructionCurvePercentHistory>();
        }

        /// <summary>
        /// Sends the current projections and the previous history rows to UpdateProjections in one
        /// call, inside a single Begin/Commit pair.
        /// </summary>
        public void AtualizarProjecao(IConstructionCurvePercent[] projecoesAtuais,
            IConstructionCurvePercentHistory[] projecoesAnteriores)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IControleCurvaObraService>();
                uow.Begin();
                service.UpdateProjections(projecoesAtuais, projecoesAnteriores);
                uow.Commit();
            }
        }

        /// <summary>
        /// Writes an empty template: one sheet named [CURVAOBRA] with four bold header cells. Each
        /// header cell has a note marking company, work and month as required, and columns B to D
        /// are preformatted for the values typed into them.
        /// </summary>
        public void GerarArquivoBranco(string caminhoArquivo)
        {
            // An existing file is replaced, not opened: its sheet of the same name would make Add throw.
            File.Delete(caminhoArquivo);
            var arquivo = new FileInfo(caminhoArquivo);
            using (var pacote = new ExcelPackage(arquivo))
            {
                var novaPlanilha = pacote.Workbook.Worksheets.Add("[CURVAOBRA]");

                var cellHeader = novaPlanilha.Cells["A1:D1"];
                cellHeader.Style.Font.Bold = true;

                cellHeader["A1"].Value = "Cod. Empresa";
                cellHeader["A1"].AddComment("Código da Empresa (Obrigatório)", " ");
                // Column 2 (B, the work code) is set to text, so a typed code with leading zeros
                // is not turned into a number.
                novaPlanilha.Column(2).Style.Numberformat.Format = "@";

                cellHeader["B1"].Value = "Cod. Obra";
                cellHeader["B1"].AddComment("Código da Obra (Obrigatório)", " ");
                // Column 3 (C) shows dates as month and year, and import reads back that displayed
                // text.
                novaPlanilha.Column(3).Style.Numberformat.Format = "MM/yyyy";

                cellHeader["C1"].Value = "Mês";
                cellHeader["C1"].AddComment("Mês da Projeção (Obrigatório)", " ");
                novaPlanilha.Column(4).Style.Numberformat.Format = "#0.######000000";

                cellHeader["D1"].Value = "% (Planejado/Executado)";
                cellHeader["D1"].AddComment("Percentual da Projeção", " ");

                // Column widths are fitted once all header text exists, and then the package is
                // saved to the same path.
                novaPlanilha.Cells.AutoFitColumns();
                pacote.SaveAs(arquivo);
            }
        }

        /// <summary>
        /// Exports the given projections in the template layout, so the file can be edited and
        /// imported again. The rows are staged in a DataTable whose column names become the header
        /// row.
        /// </summary>
        public void GerarArquivoSelecao(string caminhoArquivo, IConstructionCurvePercent[] projecoesSeleciodas)
        {
            // An existing file is replaced, not opened: its sheet of the same name would make Add throw.
            File.Delete(caminhoArquivo);
            var arquivo = new FileInfo(caminhoArquivo);
            using (var pacote = new ExcelPackage(arquivo))
            {
                var novaPlanilha = pacote.Workbook.Worksheets.Add("[CURVAOBRA]");

                // These column names are the header texts; LoadFromDataTable with true writes them
                // into row 1, the cells that receive the notes below.
                var tableUnpivot = new DataTable();
                tableUnpivot.Columns.Add("Cod. Empresa", typeof(string));
                tableUnpivot.Columns.Add("Cod. Obra", typeof(string));
                tableUnpivot.Columns.Add("Mês", typeof(DateTime));
                tableUnpivot.Columns.Add("% (Planejado/Executado)", typeof(decimal));

                foreach (var item in projecoesSeleciodas)
                {
                    // The month is set to day 1 of its month, dropping day and time, because the
                    // sheet shows only month and year.
                    tableUnpivot.Rows.Add(item.Empresa_cop, item.Obra_cop,
                        new DateTime(item.Mes_cop.Year, item.Mes_cop.Month, 1), item.Percent_cop);
                }

                var cellHeader = novaPlanilha.Cells["A1:D1"];
                cellHeader.Style.Font.Bold = true;
                cellHeader["A1"].AddComment("Código da Empresa (Obrigatório)", " ");
                cellHeader["B1"].AddComment("Código da Obra (Obrigatório)", " ");
                cellHeader["C1"].AddComment("Mês da Projeção (Obrigatório)", " ");
                cellHeader["D1"].AddComment("Percentual da Projeção", " ");
                // The data starts at row 2 because the header takes row 1.
                novaPlanilha.Cells["A1"].LoadFromDataTable(tableUnpivot, true);
                
                // The formats cover rows 2 to count + 1, which are exactly the data rows; for 3
                // projections this is B2:B4.
                novaPlanilha.Cells[string.Format("B2:B{0}", projecoesSeleciodas.Count() + 1)].Style.Numberformat.Format = "@";
                novaPlanilha.Cells[string.Format("C2:C{0}", projecoesSeleciodas.Count() + 1)].Style.Numberformat.Format = "MM/yyyy";
                novaPlanilha.Cells[string.Format("D2:D{0}", projecoesSeleciodas.Count() + 1)].Style.Numberformat.Format = "#0.######000000";
                novaPlanilha.Cells.AutoFitColumns();
                pacote.SaveAs(arquivo);
            }
        }
        
        /// <summary>
        /// Import variant in which the first row of each company/work group holds a cumulative
        /// percentage that must belong to the current, still open month. After validation, that
        /// value is turned into the month's own share over the earlier months. Later months keep
        /// their file values, and stored months after the group's last file row are set to 0.
        /// </summary>
        public ImportacaoRetorno RetornaDadosArquivoImportacaoAcumulado(string caminhoArquivoLocal)
        {
            var fileInfo = new FileInfo(caminhoArquivoLocal);
            var projecoesDto = new List<IConstructionCurvePercentDto>();
            var projecoesArquivo = new List<ProjecaoArquivo>();
            var mensagemErro = new StringBuilder();
            var temSucesso = true;
            // Collects the accepted groups as "company|work," pieces; the return cuts off the
            // trailing comma.
            var cadeiaEmpresaObra = string.Empty;

            using (var excelPackage = new ExcelPackage(fileInfo))
            {
                // Any sheet count other than one, including zero, gives the more-than-one-sheet
                // message and no data.
                if (excelPackage.Workbook.Worksheets.Count == 1)
                {
                    var paginaExcel = excelPackage.Workbook.Worksheets.ToList()[0];
                    var numPrimeiraLinha = 1;
                    var numUltimaLinha = 4;
                    var numPrimeiraCol = 2;
                    // A sheet with no used range has a null Dimension and counts as 0. Otherwise
                    // the LastRowUsed extension, given 1 and 4, supplies the last row, and a value
                    // below 2 means there is nothing under the header row.
                    var numUltimaLinhaComDados = paginaExcel.Dimension == null ? 0 : paginaExcel.Dimension.End.LastRowUsed(paginaExcel, numPrimeiraLinha, numUltimaLinha);
                    if (numUltimaLinhaComDados >= 2)
                    {
                        // The arguments arrive in a different order than the parameter names: 2
                        // becomes the first row, 1 the first column, the last used row the last
                        // row and 4 the last column. So rows 2 onward of columns A to D are read.
                        projecoesArquivo = ExtraiDadosPlanilha(paginaExcel, numPrimeiraCol, numPrimeiraLinha,
                            numUltimaLinhaComDados, numUltimaLinha, out var msg);
                        // When any row lacked company, work or month, the whole import stops here
                        // with that message, even if other rows were complete.
                        if (!string.IsNullOrEmpty(msg) && !mensagemErro.ToString().Contains(msg))
                        {
                            mensagemErro.AppendLine(msg);
                            temSucesso = false;
                        }
                        else if (projecoesArquivo.Count > 0)
                        {
                            // GroupBy keeps file order, both for the groups and for the rows
                            // inside each group, so First and Last below are the pair's first and
                            // last rows as they appear in the sheet.
                            var projecoesPorObra = projecoesArquivo.GroupBy(x => new { x.Empresa, x.Obra }).ToList();
                            foreach (var obra in projecoesPorObra)
                            {
                                // Only digits are accepted before short.TryParse. The pattern also
                                // allows an empty string, but extraction already drops blank
                                // company codes.
                                if (ExpressaoValida(obra.Key.Empresa, "^[0-9]*$") && short.TryParse(obra.Key.Empresa, out var codigoEmpresa))
                                {
                                    // A false permission check adds a message naming
                                    // ContextoSeguranca.UsuarioUAU and leaves the group out.
                                    if (UAUPermissao.ValidarPermissaoSemAlerta(codigoEmpresa, obra.Key.Obra, "OBCURVAOBRA", PermissaoAcesso.PermiteAutorizar))
                                    {
                                        // Read later only while temSucesso is still true, which
                                        // requires the TryParse below to have succeeded and
                                        // replaced this value.
                                        var dataValorAcumulado = DateTime.Now;
                                        var projecoes = ConsultarProjecoes(obra.Key.Empresa + "|" + obra.Key.Obra)
                                            .ToList();
                                        if (projecoes.Count > 0)
                                        {
                                            // Only the group's first row decides whether the
                                            // cumulative import may go ahead.
                                            if (DateTime.TryParse(obra.First().Mes,
                                                out dataValorAcumulado))
                                            {
                                                // Besides falling in the current year and month, the
                                                // first month must equal the Mes of a loaded
                                                // projection with Fechamento 0. Equals compares the
                                                // full DateTime, so day and time must match the
                                                // stored value, not just the month.
                                                if (dataValorAcumulado.Year.Equals(DateTime.Now.Year) &&
                                                    dataValorAcumulado.Month.Equals(DateTime.Now.Month) &&
                                                    projecoes.Any(x => x.Mes.Equals(dataValorAcumulado) && x.Fechamento == 0))
                                                {
                                                    // Each row is checked on its own, and errors are
                                                    // collected instead of stopping at the first one.
                                                    foreach (var item in obra)
                                                    {
                                                        //Valida se item está duplicado
                                                        if (!ContemMesDuplicado(obra.ToList(), item.Mes, item.Empresa, item.Obra))
                                                        {
                                                            // Besides validating, RealizaValidacoesItem stores
                                                            // the row's percentage into the matching entry of
                                                            // projecoes, so this list is updated in place.
                                                            if (!RealizaValidacoesItem(projecoes,
                                                                item.Percentual, item.Mes, obra.Key.Empresa,
                                                                obra.Key.Obra, out var mensagem))
                                                            {
                                                                mensagemErro.AppendLine(mensagem.ToString());
                                                                temSucesso = false;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            var mesDuplicado = " - O mês " + item.Mes + " da empresa " + obra.Key.Empresa +
                                                                " e obra " + obra.Key.Obra + ", está duplicado.";
                                                            // Every row of a duplicated month reaches this
                                                            // branch, but the identical text is added only once.
                                                            if (!mensagemErro.ToString().Contains(mesDuplicado))
                                                            {
                                                                mensagemErro.AppendLine(mesDuplicado);
                                                            }

                                                            temSucesso = false;
                                                        }
                                                    }
                                                }
                                                else
                                                {
                                                    var primeiroMesDiferenteMesAtual = " - O primeiro mês da empresa " + obra.Key.Empresa + " e obra " + obra.Key.Obra +
                                                        " (" + obra.First().Mes + ") não corresponde ao mês atual ou já foi encerrado no fechamento mensal.";
                                                    if (!mensagemErro.ToString().Contains(primeiroMesDiferenteMesAtual))
                                                    {
                                                        mensagemErro.AppendLine(primeiroMesDiferenteMesAtual);
                                                    }

                                                    temSucesso = false;
                                                }
                                            }
                                            else
                                            {
                                                var mesInvalido = " - A data " + obra.First().Mes + " da empresa " + obra.Key.Empresa + " e obra " + obra.Key.Obra + ", não é válida.";
                                                if (!mensagemErro.ToString().Contains(mesInvalido))
                                                {
                                                    mensagemErro.AppendLine(mesInvalido);
                                                }

                                                temSucesso = false;
                                                // An unreadable first month ends the whole loop, so
                                                // later groups are neither checked nor imported.
                                                break;
                                            }
                                        }
                                        else
                                        {
                                            // An empty projection list for the pair is reported as
                                            // an unknown company or work.
                                            mensagemErro.AppendLine(" - A empresa " + obra.Key.Empresa + " ou obra " + obra.Key.Obra + ", não existem.");
                                            temSucesso = false;
                                        }

                                        // temSucesso is shared by all groups and never reset, so
                                        // once any group fails, that group and every later one are
                                        // left out of the result.
                                        if (temSucesso)
                                        {
                                            // Parse cannot throw here. A true temSucesso means
                                            // every row of the group passed through
                                            // RealizaValidacoesItem, whose TryParse accepted its
                                            // month.
                                            var ultimaDataArquivo = DateTime.Parse(obra.Last().Mes);
                                            var mesGrupo = projecoes.GroupBy(grupo => new { grupo.Empresa, grupo.Obra });
                                            decimal projecoesPassadas = default;
                                            foreach (var item in mesGrupo)
                                            {
                                                // Sums the percentages of all months before the
                                                // first file month, as they stand after the row
                                                // updates above.
                                                projecoesPassadas = item.Where(projecao => projecao.Mes < dataValorAcumulado).Sum(projecao => projecao.Percentual);
                                                var mesAtual = item.First(x => x.Mes.Year.Equals(DateTime.Now.Year) && x.Mes.Month.Equals(DateTime.Now.Month));
                                                // The file's current-month value is cumulative, so
                                                // subtracting the earlier months gives this month's
                                                // own share. For example, if the earlier months sum
                                                // to 30 and the file says 45, the month is stored as
                                                // 15; if the file said 25, Abs would give 5.
                                                mesAtual.Percentual = Math.Abs(mesAtual.Percentual - projecoesPassadas);
                                                // Months after the group's last file row are set to
                                                // 0, so the curve ends at the file's last month.
                                                item.Where(projecao => projecao.Mes > ultimaDataArquivo).ToList()
                                                    .ForEach(projecao => projecao.Percentual = 0);
                                            }
                                            //Salva as obras que serão importadas
                                            cadeiaEmpresaObra = cadeiaEmpresaObra + obra.Key.Empresa + "|" + obra.Key.Obra + ",";
                                            // All loaded projections of the pair are returned, not
                                            // only the months present in the file.
                                            projecoesDto.AddRange(projecoes);
                                        }
                                    }
                                    else
                                    {
                                        var msgPermissao = " - O usuário " + ContextoSeguranca.UsuarioUAU +
                                            " não tem permissão de AUTORIZAÇÃO/APROVAÇÃO no programa OBCURVAOBRA na obra " + obra.Key.Obra +
                                            ", da empresa " + obra.Key.Empresa + ".";
                                        if (!mensagemErro.ToString().Contains(msgPermissao))
                                        {
                                            mensagemErro.AppendLine(msgPermissao);
                                        }

                                        temSucesso = false;
                                    }
                                }
                                else
                                {
                                    // A code with non-digits, or one outside the short range, ends
                                    // the loop at once and skips all remaining groups.
                                    var msgEmpresaInvalida = " - O código da empresa " + obra.Key.Empresa + ", não é um código válido.";
                                    if (!mensagemErro.ToString().Contains(msgEmpresaInvalida))
                                    {
                                        mensagemErro.AppendLine(msgEmpresaInvalida);
                                    }

                                    temSucesso = false;
                                    break;
                                }
                            }
                        }
                    }
                    else
                    {
                        mensagemErro.AppendLine(" - Nenhum dado válido encontrado na planilha.");
                        temSucesso = false;
                    }
                }
                else
                {
                    mensagemErro.AppendLine(" - O arquivo contém mais de uma planilha.");
                    temSucesso = false;
                }

                // For example, accepted pairs 1|A01 and 2|B02 build "1|A01,2|B02,", which is
                // returned as "1|A01,2|B02". The projections in projecoesDto already hold the file
                // values, but nothing is saved here.
                return new ImportacaoRetorno(temSucesso, mensagemErro.ToString(),
                    string.IsNullOrEmpty(cadeiaEmpresaObra) ? string.Empty : cadeiaEmpresaObra.Remove(cadeiaEmpresaObra.LastIndexOf(',')).Trim(), projecoesDto);
            }
        }

        /// <summary>
        /// Plain import: every row of a group is validated and written into the loaded projections
        /// as it is, with no current-month rule and no cumulative conversion. Otherwise it uses the
        /// same checks, messages and result shape as RetornaDadosArquivoImportacaoAcumulado.
        /// </summary>
        public ImportacaoRetorno RetornaDadosArquivoImportacao(string caminhoArquivoLocal)
        {
            var fileInfo = new FileInfo(caminhoArquivoLocal);
            var projecoesDto = new List<IConstructionCurvePercentDto>();
            var projecoesArquivo = new List<ProjecaoArquivo>();
            var mensagemErro = new StringBuilder();
            var temSucesso = true;
            var cadeiaEmpresaObra = string.Empty;

            using (var excelPackage = new ExcelPackage(fileInfo))
            {
                if (excelPackage.Workbook.Worksheets.Count == 1)
                {
                    var paginaExcel = excelPackage.Workbook.Worksheets.ToList()[0];
                    var numPrimeiraLinha = 1;
                    var numUltimaLinha = 4;
                    var numPrimeiraCol = 2;
                    var numUltimaLinhaComDados = paginaExcel.Dimension == null ? 0 : paginaExcel.Dimension.End.LastRowUsed(paginaExcel, numPrimeiraLinha, numUltimaLinha);
                    if (numUltimaLinhaComDados >= 2)
                    {
                        // Uses the same argument order as the cumulative import, so rows 2 up to
                        // the last used row of columns A to D are read.
                        projecoesArquivo = ExtraiDadosPlanilha(paginaExcel, numPrimeiraCol, numPrimeiraLinha, numUltimaLinhaComDados, numUltimaLinha, out var msg);
                        if (!string.IsNullOrEmpty(msg) && !mensagemErro.ToString().Contains(msg))
                        {
                            mensagemErro.AppendLine(msg);
                            temSucesso = false;
                        }
                        else if (projecoesArquivo.Count > 0)
                        {
                            var projecoesPorObra = projecoesArquivo.GroupBy(x => new { x.Empresa, x.Obra }).ToList();
                            foreach (var obra in projecoesPorObra)
                            {
                                if (ExpressaoValida(obra.Key.Empresa, "^[0-9]*$") && short.TryParse(obra.Key.Empresa, out var codigoEmpresa))
                                {
                                    if (UAUPermissao.ValidarPermissaoSemAlerta(codigoEmpresa,
                                        obra.Key.Obra, "OBCURVAOBRA", PermissaoAcesso.PermiteAutorizar))
                                    {
                                        var projecoes = ConsultarProjecoes(obra.Key.Empresa + "|" + obra.Key.Obra).ToList();
                                        if (projecoes.Count > 0)
                                        {
                                            // No row has a special role here, so the rows of a
                                            // group may come in any month order.
                                            foreach (var item in obra)
                                            {
                                                //Valida se item está duplicado
                                                if (!ContemMesDuplicado(obra.ToList(), item.Mes, item.Empresa, item.Obra))
                                                {
                                                    if (!RealizaValidacoesItem(projecoes, item.Percentual, item.Mes,
                                                        obra.Key.Empresa, obra.Key.Obra, out var mensagem))
                                                    {
                                                        mensagemErro.AppendLine(mensagem.ToString());
                                                        temSucesso = false;
                                                    }
                                                }
                                                else
                                                {
                                                    var mesDuplicado = " - O mês " + item.Mes + " da empresa " + obra.Key.Empresa + " e obra " + obra.Key.Obra + ", está duplicado.";
                                                    if (!mensagemErro.ToString().Contains(mesDuplicado))
                                                    {
                                                        mensagemErro.AppendLine(mesDuplicado);
                                                    }

                                                    temSucesso = false;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            mensagemErro.AppendLine(" - A empresa " + obra.Key.Empresa + " ou obra " + obra.Key.Obra + ", não existem.");
                                            temSucesso = false;
                                        }

                                        //Salva as obras que serão importadas
                                        if (temSucesso)
                                        {
                                            // As in the cumulative import, temSucesso is never
                                            // reset, so one failing group also drops every later
                                            // group.
                                            cadeiaEmpresaObra = cadeiaEmpresaObra + obra.Key.Empresa + "|" + obra.Key.Obra + ",";
                                            projecoesDto.AddRange(projecoes);
                                        }
                                    }
                                    else
                                    {
                                        var msgPermissao = " - O usuário " + ContextoSeguranca.UsuarioUAU +
                                            " não tem permissão de AUTORIZAÇÃO/APROVAÇÃO no programa OBCURVAOBRA na obra " + obra.Key.Obra +
                                            ", da empresa " + obra.Key.Empresa + ".";
                                        if (!mensagemErro.ToString().Contains(msgPermissao))
                                        {
                                            mensagemErro.AppendLine(msgPermissao);
                                        }

                                        temSucesso = false;
                                    }
                                }
                                else
                                {
                                    var msgEmpresaInvalida = " - O código da empresa " + obra.Key.Empresa + ", não é um código válido.";
                                    if (!mensagemErro.ToString().Contains(msgEmpresaInvalida))
                                    {
                                        mensagemErro.AppendLine(msgEmpresaInvalida);
                                    }

                                    temSucesso = false;
                                    // This break skips all remaining groups.
                                    break;
                                }
                            }
                        }
                    }
                    else
                    {
                        mensagemErro.AppendLine(" - Nenhum dado válido encontrado na planilha.");
                        temSucesso = false;
                    }
                }
                else
                {
                    mensagemErro.AppendLine(" - O arquivo contém mais de uma planilha.");
                    temSucesso = false;
                }

                return new ImportacaoRetorno(temSucesso, mensagemErro.ToString(), string.IsNullOrEmpty(cadeiaEmpresaObra) ? string.Empty : cadeiaEmpresaObra.Remove(cadeiaEmpresaObra.LastIndexOf(',')).Trim(), projecoesDto);
            }
        }

        /// <summary>
        /// Reads each row from numPrimeiraLinha to numUltimaLinha and skips rows with no value at
        /// all without a message. A row that has some value but an empty company, work or month is
        /// dropped and sets mensagem, which holds one fixed text however many rows fail.
        /// </summary>
        private List<ProjecaoArquivo> ExtraiDadosPlanilha(ExcelWorksheet planilha, int numPrimeiraLinha,
            int numPrimeiraCol, int numUltimaLinha, int numUltimaCol, out string mensagem)
        {
            var projecoesArquivo = new List<ProjecaoArquivo>();
            mensagem = string.Empty;
            for (var i = numPrimeiraLinha; i <= numUltimaLinha; i++)
            {
                var linha = planilha.Cells[i, numPrimeiraCol, i, numUltimaCol];
                // This tests Value rather than Text, so a cell that only has formatting does not
                // count as filled.
                if (linha.Any(c => c.Value != null))
                {
                    // The addresses pick columns A to D of row i; the company and month are
                    // trimmed, and the work code is also uppercased.
                    var empresaArquivo = linha[string.Format("A{0}", i)].Text.Trim();
                    var obraArquivo = linha[string.Format("B{0}", i)].Text.Trim().ToUpper();
                    // Text is the displayed value, so a date cell yields its shown form, such as
                    // the MM/yyyy format of the generated files, and DateTime.TryParse later reads
                    // that string.
                    var mesArquivo = linha[string.Format("C{0}", i)].Text.Trim();
                    // Dots become commas before the later decimal.TryParse, which parses with the
                    // current culture.
                    var percentualArquivo = linha[string.Format("D{0}", i)].Text.Trim().Replace('.', ',');

                    if (!string.IsNullOrEmpty(empresaArquivo) && !string.IsNullOrEmpty(obraArquivo) &&
                        !string.IsNullOrEmpty(mesArquivo))
                    {
                        projecoesArquivo.Add(new ProjecaoArquivo
                        {
                            Empresa = empresaArquivo,
                            Obra = obraArquivo,
                            Mes = mesArquivo,
                            Percentual = percentualArquivo
                        });
                    }
                    else
                    {
                        mensagem = " - Empresa, Obra e Mês são obrigatórios. Por favor, verifique a planilha.";
                    }
                }
            }

            return projecoesArquivo;
        }

        /// <summary>
        /// True when the same company, work and month text occurs more than once in the list. The
        /// month is compared as text, so two different spellings of one month do not count as a
        /// duplicate.
        /// </summary>
        private static bool ContemMesDuplicado(List<ProjecaoArquivo> lista, string mes, string empresa, string obra)
        {
            return lista.Count(x => x.Empresa.Equals(empresa) && x.Obra.Equals(obra) && x.Mes.Equals(mes)) > 1;
        }

        /// <summary>
        /// Validates one file row against the loaded projections and, if it passes, writes its
        /// percentage into the matching projection. Month and percentage errors are both collected
        /// before it returns false. A company code of 0 skips the lookup, so such a row passes on
        /// the format checks alone.
        /// </summary>
        private static bool RealizaValidacoesItem(List<IConstructionCurvePercentDto> projecoes, string percentualArquivo,
            string mesArquivo, string empresaArquivo, string obraArquivo, out StringBuilder mensagem)
        {
            var temSucesso = true;
            // Safe here, because callers checked the company code is digits only and fits a short.
            var empresa = int.Parse(empresaArquivo);
            var percentual = decimal.Zero;
            mensagem = new StringBuilder();
            // On failure mes keeps its default value, but it is used below only while temSucesso
            // is still true.
            if (!DateTime.TryParse(mesArquivo, out var mes))
            {
                mensagem.AppendLine(" - A data " + mesArquivo + " da empresa " + empresaArquivo + " e obra " + obraArquivo + ", não é válida.");
                temSucesso = false;
            }

            // Digits, commas and dots only, so negative values and signs are rejected. An empty
            // cell matches the pattern and is then rejected by decimal.TryParse.
            if (!ExpressaoValida(percentualArquivo, "^[0-9,.]*$") || !decimal.TryParse(percentualArquivo, out percentual))
            {
                mensagem.AppendLine(" - O valor do percentual " + percentualArquivo + " do mês " + mesArquivo + " da empresa " + empresaArquivo +
                    " e obra " + obraArquivo + ", não é uma cadeia de caracteres válida.");
                temSucesso = false;
            }

            if (empresa > 0)
            {
                if (temSucesso)
                {
                    // The match uses month and year only, so the day or time of the parsed month
                    // makes no difference.
                    var projecao = projecoes.FirstOrDefault(x =>
                        x.Empresa.Equals(empresa) && x.Obra.Equals(obraArquivo) && x.Mes.Month.Equals(mes.Month) &&
                        x.Mes.Year.Equals(mes.Year));
                    if (projecao != null)
                    {
                        // A closed month (Fechamento 1) rejects a positive value but accepts 0
                        // without changing anything. A Fechamento other than 0 or 1 leaves the
                        // projection untouched and still succeeds.
                        if (projecao.Fechamento == 1 && percentual > 0m)
                        {
                            mensagem.AppendLine(string.Format(" - O mês {0:MM/yyyy} com percentual {1:F6} da empresa {2} e obra {3} está fechado. Seu valor não pode ser alterado.",
                                projecao.Mes, percentual, projecao.Empresa, projecao.Obra));
                            temSucesso = false;
                        }
                        else if (projecao.Fechamento == 0)
                        {
                            // The limit is inclusive: 100 is stored and 100.000001 is rejected.
                            // The regex above already excludes negative values.
                            if (percentual <= 100)
                            {
                                // Atualizando percentual
                                projecao.Percentual = percentual;
                            }
                            else
                            {
                                mensagem.AppendLine(string.Format(" - O percentual {0:F6} do mês {1:MM/yyyy} da empresa {2} e obra {3}, é maior que 100", percentual, projecao.Mes, projecao.Empresa, projecao.Obra));
                                temSucesso = false;
                            }
                        }
                    }
                    else
                    {
                        // The import cannot add a month that is missing from the loaded
                        // projections; that row is reported and fails.
                        mensagem.AppendLine(string.Format(" - O mês {0:MM/yyyy} não está dentro da projeção da obra {1} da empresa {2}.", mes, obraArquivo,
                            empresaArquivo));
                        temSucesso = false;
                    }
                }
            }

            return temSucesso;
        }
        /// <summary>
        /// Regex.IsMatch throws ArgumentNullException on null text; the callers pass strings
        /// produced by Trim, which are never null.
        /// </summary>
        static bool ExpressaoValida(string texto, string padraoRegex)
        {
            return Regex.IsMatch(texto, padraoRegex);
        }
    }
}
