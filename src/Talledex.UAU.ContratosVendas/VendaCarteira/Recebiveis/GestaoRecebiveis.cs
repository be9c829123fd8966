namespace Talledex.UAU.ContratosVendas.VendaCarteira.Recebiveis
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Text;
    using Talledex.UAU.ContratosVendas.VendaCarteira.Interfaces;
    using Talledex.UAU.Dal.Contracts;
    using Talledex.UAU.Dal.Contracts.Services;
    using Talledex.UAU.Dal.Interfaces.Dto;
    using OfficeOpenXml;
    using Utils.Excel.ExtensionsUAU;

    /// <summary>
    /// Classe responsável por geração das planilhas de modelos do caso de uso 
    /// Gestão de Recebíveis
    /// </summary>
    public class GestaoRecebiveis :
        IGestaoRecebiveis
    {
        /// <summary>
        /// Método para gerar a planilha excel que será usada como modelo
        /// </summary>
        /// <param name="caminhoArquivo">caminho em que será gerado a planilha</param>
        public void GerarPlanilhaModelo(string caminhoArquivo)
        {
            FileInfo newFile = new FileInfo(caminhoArquivo);
            // The package starts empty, so a file already at the path is replaced when it is
            // saved.
            using (var package = new ExcelPackage())
            {
                var worksheet = package.Workbook.Worksheets.Add("[PLANILHA]");

                // The header range is A1:F1, matching the six columns that the import reads.
                ExcelRange rngCabecalho = worksheet.Cells["A1:F1"];
                rngCabecalho.Style.Font.Bold = true;

                // Código Empresa
                rngCabecalho["A1"].Value = "Cod. Empresa";
                // EPPlus requires a non-empty author for a cell comment, so a single space is
                // passed.
                rngCabecalho["A1"].AddComment("Código da Empresa (Obrigatório).", " ");
                // The "@" format stores cells as text, so values typed there keep leading zeros.
                worksheet.Column(2).Style.Numberformat.Format = "@";

                // Código Obra
                rngCabecalho["B1"].Value = "Cod. Obra";
                rngCabecalho["B1"].AddComment("Código da Obra (Obrigatório).", " ");

                // Número da Venda
                rngCabecalho["C1"].Value = "N. Venda";
                rngCabecalho["C1"].AddComment("Número da Venda (Obrigatório).", " ");
                worksheet.Column(2).Style.Numberformat.Format = "@";

                // Tipo da parcela
                rngCabecalho["D1"].Value = "Tipo Parcela";
                rngCabecalho["D1"].AddComment("Tipo da parcela (Obrigatório).", " ");

                // Número da Parcela
                rngCabecalho["E1"].Value = "N. Parcela";
                rngCabecalho["E1"].AddComment("Número da Parcela (Obrigatório)", " ");

                // Número da Parcela Geral
                rngCabecalho["F1"].Value = "N. Parcela Geral";
                rngCabecalho["F1"].AddComment("Número da Parcela Geral (Obrigatório).", " ");


                // Ajustando o tamanho das colunas
                worksheet.Cells.AutoFitColumns();

                // Save it
                package.SaveAs(newFile);
            }
        }

        /// <summary>
        /// Método para exportar os dados de parcelas para uma planilha excel
        /// </summary>
        /// <param name="listaParcela">lista de parcelas que será exportada</param>
        /// <param name="caminhoArquivo">localização em que será exportada a planilha</param>
        public void ExportarParcelasParaExcel(List<IVendaCarteiraReceberRecebidaFiltro> listaParcela, string caminhoArquivo)
        {

            FileInfo newFile = new FileInfo(caminhoArquivo);
            using (var package = new ExcelPackage())
            {
                var worksheet = package.Workbook.Worksheets.Add("[PLANILHA]");

                // Passing true writes a header row taken from the property names, with the data
                // starting on row 2.
                worksheet.Cells["A1"].LoadFromCollection(listaParcela, true);

                package.SaveAs(newFile);
            }
        }

        /// <summary>
        /// Holds one imported sheet row. Obra and Tipo stay as text, and the numeric columns are
        /// converted to int.
        /// </summary>
        public class GestaoRecebiveisImportacaoExcel
        {
            public int Empresa { get; set; }
            public string Obra { get; set; }
            public int NVenda { get; set; }
            public string Tipo { get; set; }
            public int NParcela { get; set; }
            public int NParcelaGeral { get; set; }
        }

        /// <summary>
        /// Método para retornar os dados da planilha de obras
        /// </summary>
        /// <param name="caminhoArquivoLocal">caminho da planilha de obras</param>
        /// <param name="mensagem">mensagem de alerta e erro</param>
        /// <returns>retorna lista com os dados da planilha de obras</returns>
        public List<GestaoRecebiveisImportacaoExcel> RetornaDadosArquivoImportacaoObras(string caminhoArquivoLocal, out string mensagem)
        {
            FileInfo newFile = new FileInfo(caminhoArquivoLocal);
            StringBuilder builder = new StringBuilder();
            List<GestaoRecebiveisImportacaoExcel> listaObraImportacao = new List<GestaoRecebiveisImportacaoExcel>();

            using (var package = new ExcelPackage(newFile))
            {
                // A workbook with no sheets also falls through to the "more than one sheet"
                // message.
                if (package.Workbook.Worksheets.Count == 1)
                {
                    var planilha = package.Workbook.Worksheets.ToList()[0];
                    var numPrimeiraLinha = 1;
                    var numUltimaColuna = 6;
                    var numPrimeiraColuna = 2;

                    var numUltimaLinha = planilha.Dimension == null ? 0 : planilha.Dimension
                        .End.LastRowUsed(planilha, numPrimeiraLinha, numUltimaColuna);

                    // Row 1 is the header, so a sheet with any data must report a last used row of
                    // at least 2.
                    if (numUltimaLinha >= 2)
                    {
                        // The arguments go into ExtraiDadosPlanilha by position, so its first-row
                        // parameter gets 2 and its first-column parameter gets 1. Reading
                        // therefore starts on row 2, below the header, and covers columns A to F.
                        listaObraImportacao = ExtraiDadosPlanilha(planilha, 
                            numPrimeiraColuna, numPrimeiraLinha, numUltimaLinha, numUltimaColuna, out string mensagemExtracao);

                        if (!string.IsNullOrEmpty(mensagemExtracao))
                        {
                            // Appending is skipped when the same text is already present, so a
                            // message is never written twice.
                            if (!builder.ToString().Contains(mensagemExtracao))
                            {
                                builder.AppendLine(mensagemExtracao);
                            }
                        }

                        //Removendo obras duplicadas
                        var listRemoveDuplicados = listaObraImportacao.GroupBy(d => new { d.Empresa, d.Obra }).
                            Select(g => g.First()).ToList();

                        // Each lookup opens its own unit of work and disposes of it at the end of
                        // the using block.
                        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                        {
                            var contratosVendasService = uow.NewService<IContratosVendasService>();
                            // The pairs are sent as one string of "empresa|obra" items separated
                            // by commas. For example, companies 1 and 2 with obras "A1" and "B2"
                            // give "1|A1,2|B2".
                            string valorEmpresaObra = string.Join(",", listRemoveDuplicados.Select(eo => string.Format("{0}|{1}", eo.Empresa, eo.Obra)));
                            var obrasExistentes = contratosVendasService.ObraExiste(valorEmpresaObra);

                            // A pair counts as found only if both the company number matches
                            // exactly and the obra code matches without regard to case.
                            List<GestaoRecebiveisImportacaoExcel> listaInexistente = listRemoveDuplicados.Where(retorno => !obrasExistentes.Any(a => a.Empresa_obr == retorno.Empresa && a.cod_obr.Equals(retorno.Obra, StringComparison.OrdinalIgnoreCase))).ToList();

                            // Missing obras only add a warning. The affected rows are still
                            // returned in listaObraImportacao, so the caller must check mensagem
                            // before using the rows.
                            if (listaInexistente.Any())
                            {
                                string obrasNaoEncontradas = string.Join(Environment.NewLine, listaInexistente.Select(p => $"Empresa: {p.Empresa}, Obra: {p.Obra}"));
                                builder.AppendLine($"Lista de empresas e obras que não foram encontradas.\n\n{obrasNaoEncontradas}");
                            }
                        }

                        //valida tipo parcela
                        var listRemoveDuplicadosTipo = listaObraImportacao.GroupBy(d => new { d.Tipo }).
                            Select(g => g.First()).ToList();

                        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                        {
                            var contratosVendasService = uow.NewService<IContratosVendasService>();
                            // Each type is wrapped in single quotes with embedded quotes doubled,
                            // so "A'B" becomes 'A''B'. A null type is sent as '' rather than
                            // skipped.
                            string tiposParcelas = string.Join(",", listRemoveDuplicadosTipo.Select(eo => "'" + (eo.Tipo ?? string.Empty).Replace("'", "''") + "'"));
                            var tiposParcelasExistentes = contratosVendasService.ConsultarTipoParcela(tiposParcelas);

                            // Type matching also ignores case, even though the type text from the
                            // sheet is not upper-cased.
                            List<GestaoRecebiveisImportacaoExcel> listaParcelasInexistente = listRemoveDuplicadosTipo.Where(retorno => !tiposParcelasExistentes.Any(a => a.Tipo_par.Equals(retorno.Tipo, StringComparison.OrdinalIgnoreCase))).ToList();

                            if (listaParcelasInexistente.Any())
                            {
                                string tiposNaoEncontradas = string.Join(Environment.NewLine, listaParcelasInexistente.Select(p => $"Tipo: {p.Tipo}"));
                                builder.AppendLine($"Lista de tipos de parcelas que não foram encontrados.\n\n{tiposNaoEncontradas}");
                            }
                        }

                        
                    } else
                    {
                        builder.AppendLine(" - Nenhum dado válido encontrado na planilha.");
                    }
                } else
                {
                    builder.AppendLine(" - O arquivo contém mais de uma planilha.");
                }
            }

            mensagem = builder.ToString();
            // The list is returned whatever the message says. An empty message means every row
            // passed all checks.
            return listaObraImportacao;
        }

        /// <summary>
        /// Método para extrair os dados da planilha de obras
        /// </summary>
        /// <param name="planilha">planilha excel com os dados de obra</param>
        /// <param name="numPrimeiraLinha">número da primeira linha da planilha</param>
        /// <param name="numPrimeiraCol">número da primeira coluna da planilha</param>
        /// <param name="numUltimaLinha">número da última linha da planilha</param>
        /// <param name="numUltimaCol">número da última coluna da planilha</param>
        /// <param name="mensagem">Mensagem de alerta e erro</param>
        /// <returns>retorna uma lista com os dados da planilha</returns>
        private List<GestaoRecebiveisImportacaoExcel> ExtraiDadosPlanilha(ExcelWorksheet planilha, int numPrimeiraLinha
            , int numPrimeiraCol, int numUltimaLinha, int numUltimaCol, out string mensagem)
        {
            List<GestaoRecebiveisImportacaoExcel> listaObraImportacao = new List<GestaoRecebiveisImportacaoExcel>();
            mensagem = string.Empty;
            
            for (int linha = numPrimeiraLinha; linha <= numUltimaLinha; linha++)
            {
                
                ExcelRange rngConteudoTabela = planilha.Cells[linha, numPrimeiraCol, linha, numUltimaCol];

                // Rows whose cells are all empty are skipped silently. Only a partly filled row
                // can trigger the required-field message.
                if (rngConteudoTabela.Any(c => c.Value != null))
                {
                    // Every field depends on column A. When A is empty, all six values fall back
                    // to 0 or "", and the check below rejects the row. Text that is not numeric
                    // in a numeric column sets the message and stops the loop.
                    int empresa = rngConteudoTabela[$"A{linha}"].Value != null ? ConverteInteiro(rngConteudoTabela[$"A{linha}"].Value, linha, ref mensagem) : 0;
                    // Obra is trimmed and upper-cased here. The later existence check also ignores
                    // case, so "ab1" and "AB1" count as the same obra.
                    string obra = rngConteudoTabela[$"A{linha}"].Value != null ? rngConteudoTabela[$"B{linha}"].Text.Trim().ToUpper() : "";
                    int nVenda = rngConteudoTabela[$"A{linha}"].Value != null ? ConverteInteiro(rngConteudoTabela[$"C{linha}"].Value, linha, ref mensagem) : 0;
                    string tipo = rngConteudoTabela[$"A{linha}"].Value != null ? rngConteudoTabela[$"D{linha}"].Text.Trim() : "";
                    int nParcela = rngConteudoTabela[$"A{linha}"].Value != null ? ConverteInteiro(rngConteudoTabela[$"E{linha}"].Value, linha, ref mensagem) : 0;
                    int nParcelaGeral = rngConteudoTabela[$"A{linha}"].Value != null ? ConverteInteiro(rngConteudoTabela[$"F{linha}"].Value, linha, ref mensagem) : 0;

                    if (!string.IsNullOrEmpty(mensagem))
                    {
                        break;
                    }

                    if (empresa > 0 && !string.IsNullOrEmpty(obra))
                    {
                        listaObraImportacao.Add(
                            new GestaoRecebiveisImportacaoExcel()
                            {
                                Empresa = empresa,
                                Obra = obra,
                                NVenda = nVenda,
                                Tipo = tipo,
                                NParcela = nParcela,
                                NParcelaGeral = nParcelaGeral

                            });
                    }
                    else
                    {
                        // The first row missing Empresa or Obra stops the loop. Rows read before
                        // it stay in the result, and rows after it are never read.
                        mensagem = " - Empresa, Obra são obrigatórios. Por favor, verifique a planilha.";
                        break;
                    }
                }
            }
            return listaObraImportacao;
        }

        private static int ConverteInteiro(object valor, int linha, ref string mensagem)
        {
            try
            {
                return Convert.ToInt32(valor);
            }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException)
            {
                mensagem = $" - Valor numérico inválido na linha {linha}. Por favor, verifique a planilha.";
                return 0;
            }
        }
    }
}
