/*
 * Gives callers one entry point for billing groups in receivables cession, plus the obra links of
 * each group, by passing each call to the matching service inside its own unit of work. Writes
 * open a transaction, commit it and return the service's result; on any exception they abort and
 * rethrow. Reads only create the service and return what it gives. The class also writes a
 * two-sheet Excel template and reads a filled copy back: rows of the group sheet become group
 * entities, rows of the link sheet become link entities, and each group then gets the links whose
 * group sequence equals its own.
 */
using Talledex.UAU.ContratosVendas.Interfaces.CessaoRecebiveis;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Utils.Excel.ExtensionsUAU;
using OfficeOpenXml;
using OfficeOpenXml.Style;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;


namespace Talledex.UAU.ContratosVendas.Repositorios
{
    /// <summary>
    /// The class has no fields, and every method creates and disposes its own unit of work. Two
    /// writes made one after the other by a caller therefore run in separate transactions: if the
    /// second fails, the first stays committed.
    /// </summary>
    internal class ControleCessaoRecebiveisGrupoCobranca : IControleCessaoRecebiveisGrupoCobranca
    {
        #region Metodos

        public bool Atualizar(ICessaoRecebiveisGrupoCobranca value)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The service is taken from the unit of work before Begin, so the transaction that
                // Begin opens on that unit of work covers the service call.
                var service = uow.NewService<ICessaoRecebiveisGrupoCobrancaService>();
                // The service call and Commit share one transaction. Any exception rolls it back
                // and is rethrown, so the caller receives the cause of the failure. Inserir,
                // Excluir and ExcluirObras follow the same pattern.
                try
                {
                    uow.Begin();
                    bool retornoProcesso = service.Atualizar(value);
                    // Commit runs whatever the service returns, so a false result is still
                    // committed. Only an exception leads to Abort.
                    uow.Commit();
                    return retornoProcesso;
                }
                catch (Exception)
                {
                    uow.Abort();
                    throw;
                }
            }
        }

        public bool Excluir(ICessaoRecebiveisGrupoCobranca value)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<ICessaoRecebiveisGrupoCobrancaService>();
                try
                {
                    uow.Begin();
                    // The bool from the service is passed back unchanged once the commit succeeds.
                    var retornoProcesso = service.Excluir(value);
                    uow.Commit();
                    return retornoProcesso;
                }
                catch (Exception)
                {
                    uow.Abort();
                    throw;
                }
            }
        }

        public bool Inserir(ICessaoRecebiveisGrupoCobranca value)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<ICessaoRecebiveisGrupoCobrancaService>();
                try
                {
                    uow.Begin();
                    // Same flow as Atualizar: Begin, service call, Commit. An exception from the
                    // service or from Commit reaches the catch.
                    var retornoProcesso = service.Inserir(value);
                    uow.Commit();
                    return retornoProcesso;
                }
                catch (Exception)
                {
                    uow.Abort();
                    throw;
                }
            }
        }

        public IEnumerable<ICessaoRecebiveisGrupoCobranca> Listar()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Reads do not call Begin or Commit. The unit of work only supplies the service
                // and is disposed when the method returns.
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().Listar();
            }
        }

        public ICessaoRecebiveisGrupoCobranca Buscar(int id)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().ObtemPorCodigo(id);
            }
        }

        public IEnumerable<ICessaoRecebiveisGrupoCobranca> ListarPorComprador(int comprador)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The comprador code goes to the service unchanged. The filtering is done there.
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().ListarPorComprador(comprador);
            }
        }

        public IEnumerable<ICessaoRecebiveisGrupoCobrancaObra> ObtemGrupoCobrancaObra(int idGrupos)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().ObtemGrupoCobrancaObra(idGrupos);
            }
        }

        public IEnumerable<IPessoas> ObtemPessoasJuridicas()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Uses the person service rather than the group service.
                return uow.NewService<IPessoaService>().ListarAtivosJuridico();
            }
        }

        public IEnumerable<ITerminaisPgtoDto> ObtemTerminalPagamento(int empresa, string obra)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The obra code is passed as a string, which matches the text format that the
                // template gives the Obra column.
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().ObtemTerminalPagamento(empresa, obra);
            }
        }

        public IPessoas ObtemPessoasporCodPes(int codPes)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IPessoaService>().ObtenhaPorCodigo(codPes);
            }
        }

        public IEmpresas ObtemEmpresa(string empresa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The empresa code arrives as a string here, while the other lookups take it as an
                // int.
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().BuscarEmpresa(empresa);
            }
        }

        public ICessaoRecebiveisGrupoCobranca ObtemEntidade()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().ObtemEntidade();
            }
        }

        public ICessaoRecebiveisGrupoCobrancaObra ObtemEntidadeGrupoObra()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().ObtemEntidadeGrupo();
            }
        }
        /// <summary>
        /// This check and the ones below return the service's string as is. The meaning of that
        /// string comes from the service, and this class does not read it.
        /// </summary>
        public string ObraJaPossuiGrupo(int idCrgc_crgco, int empresa, string obra_crgco)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().ObraJaPossuiGrupo(idCrgc_crgco, empresa, obra_crgco);
            }
        }

        public string TerminalExiteParaEmpresaEObra(int num_ter, int empresa, string obra)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().TerminalExiteParaEmpresaEObra(num_ter, empresa, obra);
            }
        }

        public string PadraoExiteParaEmpresa(int Num_pcb, int empresa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The Num_pcb parameter and the empresa code are forwarded in the same order the
                // service method declares them.
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().PadraoExiteParaEmpresa(Num_pcb, empresa);
            }
        }

        public string VerificaExisteVendaCarteiraVinculada(int Id_Crgc)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Takes the group's Id_Crgc. PossuiVendaCarteira below takes a nullable id and
                // returns a bool.
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>().VerificaExisteVendaCarteiraVinculada(Id_Crgc);
            }
        }

        public void GerarPlanilhaModelo(string caminho)
        {
            // The package starts empty, so a file already at the path is replaced when it is
            // saved.
            using (var p = new ExcelPackage())
            {
                // Aba de Grupos
                ExcelWorksheet wsGrupos = p.Workbook.Worksheets.Add("Grupo_De_Cobranca");
                // The string indexer of an EPPlus range works with worksheet addresses, so
                // rngGrupos["A2"] reaches row 2 even though the range covers only A1:D1. Bold
                // applies only to the header row.
                ExcelRange rngGrupos = wsGrupos.Cells["A1:D1"];
                rngGrupos.Style.Font.Bold = true;
                rngGrupos["A1"].Value = "Sequencia";
                // Each header explains its column in a cell note whose author is a single space.
                // The column order A to D must match the letters that
                // ExtraiDadosCessaoRecebiveisGrupoCobranca reads.
                rngGrupos["A1"].AddComment("Identificador do item na planilha para permitir o vínculo de obras. O valor deve ser superior a 0. (Numérico)", " ");

                // Only row 2 gets a number format. Rows the user adds from row 3 keep the sheet's
                // default format.
                rngGrupos["A2"].Style.Numberformat.Format = "0";

                rngGrupos["B1"].Value = "Descrição";
                rngGrupos["B1"].AddComment("Descrição do grupo de cobrança.", " ");

                // The "@" format makes Excel keep what is typed in the description as text.
                rngGrupos["B2"].Style.Numberformat.Format = "@";

                rngGrupos["C1"].Value = "Num. pes. comprador";
                rngGrupos["C1"].AddComment("Identificador do comprador > Deve ser pessoa jurídica. (Numérico)", " ");

                rngGrupos["C2"].Style.Numberformat.Format = "0";

                rngGrupos["D1"].Value = "Ativo";
                rngGrupos["D1"].AddComment("Identifica se padrão de cobrança deve ser criado com status ativo = 1 ou inativo = 0 (Numérico)", " ");

                rngGrupos["D2"].Style.Numberformat.Format = "0";

                // Only the header row holds text, so the column widths fit the header labels.
                wsGrupos.Cells.AutoFitColumns();


                // Aba de vínculos com obras
                ExcelWorksheet wsObras = p.Workbook.Worksheets.Add("Vinculos_Obras");
                // Seven header columns, A to G, match the numUltimaCol of 7 used when this sheet
                // is read back.
                ExcelRange rngObras = wsObras.Cells["A1:G1"];
                rngObras.Style.Font.Bold = true;

                // The value in this column must equal a Sequencia from the group sheet, or the row
                // is not attached to any group on import.
                rngObras["A1"].Value = "Sequencia Grupo cobrança";
                rngObras["A1"].AddComment("Identificador do item Grupo de Cobrança vinculado. (Numérico)", " ");

                rngObras["A2"].Style.Numberformat.Format = "0";

                rngObras["B1"].Value = "Empresa";
                rngObras["B1"].AddComment("Código da Empresa. (Numérico)", " ");

                rngObras["B2"].Style.Numberformat.Format = "0";

                rngObras["C1"].Value = "Obra";
                rngObras["C1"].AddComment("Cod. Obra.", " ");

                // Obra is formatted as text. On import it is read from the cell's displayed Text
                // rather than its Value.
                rngObras["C2"].Style.Numberformat.Format = "@";

                rngObras["D1"].Value = "Padrão de cobrança PIX";
                rngObras["D1"].AddComment("Codigo do padrão de cobrança PIX. (Numérico)", " ");

                rngObras["D2"].Style.Numberformat.Format = "0";

                rngObras["E1"].Value = "Padrão de cobrança Boleto avulso";
                rngObras["E1"].AddComment("Codigo do padrão de cobrança Boleto avulso. (Numérico)", " ");

                rngObras["E2"].Style.Numberformat.Format = "0";

                rngObras["F1"].Value = "Padrão de cobrança Boleto Remessa";
                rngObras["F1"].AddComment("Codigo do padrão de cobrança Boleto Remessa. (Numérico)", " ");

                rngObras["F2"].Style.Numberformat.Format = "0";

                rngObras["G1"].Value = "Terminal";
                rngObras["G1"].AddComment("Código do terminal de pagamento. (Numérico)", " ");

                rngObras["G2"].Style.Numberformat.Format = "0";

                wsObras.Cells.AutoFitColumns();

                // The sheet names given to Worksheets.Add must match exactly the names that
                // RetornaDadosArquivoImportacaoObras searches for.
                p.SaveAs(new FileInfo(caminho));
            }
        }

        /// <summary>
        /// Retorna os dados da planilha para montar os grupos de cobrança com suas obras
        /// </summary>
        /// <returns></returns>
        public List<ICessaoRecebiveisGrupoCobranca> RetornaDadosArquivoImportacaoObras(string caminhoArquivoLocal)
        {
            var file = new FileInfo(caminhoArquivoLocal);

            // Only groups are returned. Link rows go into dadosArquivoObra and reach the result
            // only through the groups they match.
            var ret = new List<ICessaoRecebiveisGrupoCobranca>();
            List<ICessaoRecebiveisGrupoCobrancaObra> dadosArquivoObra = new List<ICessaoRecebiveisGrupoCobrancaObra>();

            using (var package = new ExcelPackage(file))
            {
                // Grupos de Cobrança

                if (package.Workbook.Worksheets.ToList().Any(x => x.Name == "Grupo_De_Cobranca"))
                {
                    // This block runs only when a sheet has exactly this name, compared
                    // case-sensitively. Without it, ret stays empty and every link read below is
                    // dropped.
                    var wsGrupo = package.Workbook.Worksheets["Grupo_De_Cobranca"];
                    // LastRowUsed is limited to columns 1 to 4, so formatting or data beyond
                    // column D does not extend the scan. A completely empty sheet has no
                    // Dimension and yields no rows.
                    int numUltimaLinha = wsGrupo.Dimension == null ? 0 : wsGrupo.Dimension.End.LastRowUsed(wsGrupo, 1, 4);


                    // Data starts at row 2, below the header. Columns 1 to 4 map to A to D in the
                    // extractor.
                    ret.AddRange(ExtraiDadosCessaoRecebiveisGrupoCobranca(
                        wsGrupo,
                        numPrimeiraLinha: 2, numPrimeiraCol: 1,
                        numUltimaLinha: numUltimaLinha,
                        numUltimaCol: 4));
                }

                // Tratativa implementada para não precisar remontar a planilha apenas por falta dessa aba. Vale o match CASE SENSITIVE
                if (package.Workbook.Worksheets.ToList().Any(x => x.Name == "Vinculos_Obras"))
                {
                    var wsObras = package.Workbook.Worksheets["Vinculos_Obras"];
                    // The same bound as the group sheet, widened to columns 1 to 7, so content in
                    // column H or beyond does not add rows.
                    int numUltimaLinha = wsObras.Dimension == null ? 0 : wsObras.Dimension.End.LastRowUsed(wsObras, 1, 7);

                    // A missing link sheet just leaves dadosArquivoObra empty, and the groups
                    // still come back with empty link lists.
                    dadosArquivoObra.AddRange(ExtraiDadosCessaoRecebiveisGrupoCobrancaObra(
                           wsObras,
                           numPrimeiraLinha: 2, numPrimeiraCol: 1,
                           numUltimaLinha: numUltimaLinha,
                           numUltimaCol: 7));
                }

            }

            // Each group gets a new list of the links whose IdCrgc_crgco equals its Id_crgc. For
            // example, groups 1 and 2 with links whose column A holds 1, 1 and 2: group 1 gets two
            // links and group 2 gets one. Links whose sequence matches no group are dropped. If
            // two groups share a sequence, both receive the same link objects.
            ret.ForEach(x =>
            {
                var grupos = new List<ICessaoRecebiveisGrupoCobrancaObra>();
                grupos.AddRange(dadosArquivoObra.Where(y => y.IdCrgc_crgco == x.Id_crgc));
                x.Grupos = grupos;
            });

            return ret;
        }

        /// <summary>
        /// Extrai os dados da planilha de vinculos com obras para variaveis de trabalho
        /// </summary>
        private List<ICessaoRecebiveisGrupoCobrancaObra> ExtraiDadosCessaoRecebiveisGrupoCobrancaObra(
            ExcelWorksheet planilha,
            int numPrimeiraLinha, int numPrimeiraCol,
            int numUltimaLinha, int numUltimaCol)
        {
            // total 7 itens
            var ret = new List<ICessaoRecebiveisGrupoCobrancaObra>();

            // The bounds are inclusive. If numUltimaLinha is below numPrimeiraLinha, for example 0
            // for a sheet with no Dimension, the loop body never runs.
            for (int linhaConbimada = numPrimeiraLinha; linhaConbimada <= numUltimaLinha; linhaConbimada++)
            {
                // Only FormatException is wrapped with the row number. An OverflowException from
                // Convert.ToInt32, for a number outside the int range, passes through without the
                // row context.
                try
                {
                    // Filtra somente as linhas que tem algum valor
                    var linhaRow = planilha.Cells[linhaConbimada, numPrimeiraCol, linhaConbimada, numUltimaCol];
                    // A row is skipped only when all seven cells are null. A cell holding an empty
                    // string counts as filled, so the row is read.
                    if (linhaRow.Any(c => c.Value != null))
                    {
                        // An empty column A gives 0. Groups are kept only with a sequence above 0,
                        // so such a link is never attached. Convert.ToInt32 rounds a double to the
                        // nearest even integer: 2.5 becomes 2 and 3.5 becomes 4.
                        var idCrgc_crgco = (int)(linhaRow[$"A{linhaConbimada}"].Value != null ? Convert.ToInt32(linhaRow[$"A{linhaConbimada}"].Value) : 0);
                        var empresa_crgco = (int)(linhaRow[$"B{linhaConbimada}"].Value != null ? Convert.ToInt32(linhaRow[$"B{linhaConbimada}"].Value) : 0);
                        // Text is the value as Excel displays it, so a numeric obra code is read
                        // as shown in the cell, then trimmed.
                        var obra_crgco = (string)(linhaRow[$"C{linhaConbimada}"].Value != null ? linhaRow[$"C{linhaConbimada}"].Text.Trim() : "");
                        // Unlike A and B, which default to 0, the optional columns D to G stay
                        // null when their cell is empty.
                        int? numPcbPix_crgco = linhaRow[$"D{linhaConbimada}"].Value == null ? default(int?) : Convert.ToInt32(linhaRow[$"D{linhaConbimada}"].Value);
                        int? numPcbAvulso_crgco = linhaRow[$"E{linhaConbimada}"].Value == null ? default(int?) : Convert.ToInt32(linhaRow[$"E{linhaConbimada}"].Value);
                        int? numPcbRemessa_crgco = linhaRow[$"F{linhaConbimada}"].Value == null ? default(int?) : Convert.ToInt32(linhaRow[$"F{linhaConbimada}"].Value);
                        int? numTerminal_crgco = linhaRow[$"G{linhaConbimada}"].Value == null ? default(int?) : Convert.ToInt32(linhaRow[$"G{linhaConbimada}"].Value);

                        // Se chegou aqui, é um registro válido para importação
                        var itemRetorno = ObtemEntidadeGrupoObra();
                        itemRetorno.IdCrgc_crgco = idCrgc_crgco;
                        // In the default unchecked context the short cast wraps values outside the
                        // short range: 40000 becomes -25536.
                        itemRetorno.Empresa_crgco = (short)empresa_crgco;
                        itemRetorno.Obra_crgco = obra_crgco;
                        itemRetorno.NumPcbPix_crgco = numPcbPix_crgco;
                        itemRetorno.NumPcbAvulso_crgco = numPcbAvulso_crgco;
                        itemRetorno.NumPcbRemessa_crgco = numPcbRemessa_crgco;
                        itemRetorno.NumTerminal_crgco = numTerminal_crgco;

                        // Every non-empty row is added without validation, unlike the group sheet,
                        // which checks sequence and description.
                        ret.Add(itemRetorno);
                    }
                }
                catch (FormatException fe)
                {
                    // Adiciona contexto ao erro de formatação
                    throw new Exception($"Erro de conversão na linha {linhaConbimada}. " +
                                       $"Verifique se os valores numéricos estão corretos.\n" +
                                       $"Detalhes: {fe.Message}");
                }
            }
            return ret;
        }

        /// <summary>
        /// Extrai os dados da planilha para variaveis de trabalho
        /// </summary>
        private List<ICessaoRecebiveisGrupoCobranca> ExtraiDadosCessaoRecebiveisGrupoCobranca(
            ExcelWorksheet planilha,
        int numPrimeiraLinha, int numPrimeiraCol,
            int numUltimaLinha, int numUltimaCol)
        {
            // total 4 itens
            var ret = new List<ICessaoRecebiveisGrupoCobranca>();

            // Same inclusive row scan as the link extractor, over columns A to D.
            for (int linhaConbimada = numPrimeiraLinha; linhaConbimada <= numUltimaLinha; linhaConbimada++)
            {
                // Filtra somente as linhas que tem algum valor
                var linhaRow = planilha.Cells[linhaConbimada, numPrimeiraCol, linhaConbimada, numUltimaCol];
                if (linhaRow.Any(c => c.Value != null))
                {
                    try { 
                    // An empty Sequencia gives 0, and the check below then rejects the row.
                    var id_crgc = (int)(linhaRow[$"A{linhaConbimada}"].Value != null ? Convert.ToInt32(linhaRow[$"A{linhaConbimada}"].Value) : 0);
                    var descricao_crgc = (string)(linhaRow[$"B{linhaConbimada}"].Value != null ? linhaRow[$"B{linhaConbimada}"].Text.Trim() : "");
                    // Comprador defaults to 0 when empty and is not validated here. Whether it is
                    // a legal entity is not checked here either.
                    var comprador_crgc = (int)(linhaRow[$"C{linhaConbimada}"].Value != null ? Convert.ToInt32(linhaRow[$"C{linhaConbimada}"].Value) : 0);
                    // Convert.ToInt32 of a null Value gives 0, so an empty Ativo cell means
                    // inactive. Only values that convert to exactly 1 mean active: 1.4 rounds to 1
                    // and is active, 2 is inactive, and text such as "sim" throws a
                    // FormatException.
                    var ativo_crgc = Convert.ToInt32(linhaRow[$"D{linhaConbimada}"].Value) == 1;

                    // Se chegou aqui, é um registro válido para importação
                    if (id_crgc > 0 && !string.IsNullOrEmpty(descricao_crgc))
                    {
                         // Only rows with a sequence above 0 and a non-blank trimmed description
                         // get here. Other rows, such as sequence 0 or -3, or a blank description,
                         // are dropped without any error.
                         var itemRetorno = ObtemEntidade();
                            itemRetorno.Id_crgc = id_crgc;
                            itemRetorno.Descricao_crgc = descricao_crgc;
                            itemRetorno.Comprador_crgc = comprador_crgc;
                            itemRetorno.Ativo_crgc = ativo_crgc;

                            // Duplicate sequences are not rejected. Each duplicate becomes its own
                            // group, and each of them receives the same links.
                            ret.Add(itemRetorno);
                        }
                    }
                    catch (FormatException fe)
                    {
                        // Adiciona contexto ao erro de formatação
                        throw new Exception($"Erro de conversão na linha {linhaConbimada}. " +
                                           $"Verifique se os valores numéricos (Sequencia ou Comprador) estão corretos.\n" +
                                           $"Detalhes: {fe.Message}");
                    }
                }
            }
            return ret;
        }

        public bool PossuiVendaCarteira(int? id_crgc)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The nullable id goes to the service unchanged, including null.
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>()
                          .PossuiVendaCarteira(id_crgc);
            }
        }

        public bool PossuiPermissaoObra(string usuario, int empresa, string obra)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Passes the user name, empresa and obra straight to the service, which decides
                // whether the permission exists.
                return uow.NewService<ICessaoRecebiveisGrupoCobrancaService>()
                          .PossuiPermissaoObra(usuario, empresa, obra);
            }
        }

        public bool ExcluirObras(ICessaoRecebiveisGrupoCobrancaObra value)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<ICessaoRecebiveisGrupoCobrancaService>();
                try
                {
                    uow.Begin();
                    // Removes one obra link of a group under the same transaction handling as
                    // Excluir.
                    var retornoProcesso = service.ExcluirObras(value);
                    uow.Commit();
                    return retornoProcesso;
                }
                catch (Exception)
                {
                    uow.Abort();
                    throw;
                }
            }
        }

        #endregion
    }
}
