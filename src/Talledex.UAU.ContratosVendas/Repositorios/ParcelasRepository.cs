/*
 * Manages parcel types stored in Parcelas and the rows that refer to them in other tables.
 * Consultar loads every type with the descriptions of its financial category and CAP and copies
 * each row into a new T. Inserir, Alterar and Deletar pass the work to the Parcelas entity, while
 * the remaining insert, delete and update methods act on linked tables. The Verifica and Consultar
 * helpers each run one lookup and return the entity's load result, a column of the first row, or a
 * table name, so usage can be checked before a type is changed or removed. Each method uses its
 * own new entity instance, and every type code is quoted through ProtegerTexto.
 */
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Repositorio;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using UAUADODB;

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class ParcelasRepository
    {
        /// <summary>
        /// Reads all parcel types and maps each row to a new T, replacing database nulls with null,
        /// an empty string or T's initial value depending on the column.
        /// </summary>
        public T[] Consultar<T>() where T : class, IDtoParcelas
        {
            var parcelas = new Parcelas();
            var sql = string.Empty;

            // p.* brings every Parcelas column; the LEFT JOINs keep types that have no category or
            // CAP and leave the two description aliases null for them.
            sql = @"SELECT 
                                     p.*,
                                     cmf.Desc_cmf as DescricaoCategMovFin,
                                     cger.Desc_cger as DescricaoCap
                                 FROM Parcelas p
                                 LEFT JOIN CategoriasDeMovFin AS cmf ON cmf.Codigo_cmf = p.CategMovFin_par
                                 LEFT JOIN CAP AS cger ON cger.Codigo_cger = p.Cap_par
                                ";

            ListDictionary param = null;

            parcelas.LoadFromSqlRepository(sql, ref param);

            List<T> lista = new List<T>();

            // Walks the loaded recordset until EOF; the MoveNext at the end of the body is the
            // only thing that advances it.
            while (!parcelas.DefaultView.EOF)
            {
                // Activator.CreateInstance<T> needs a public parameterless constructor on T; the
                // class constraint does not require one, so a T without it throws at runtime.
                T dadosParcelas = Activator.CreateInstance<T>();
                dadosParcelas.Tipo_par = parcelas.Tipo_par;
                dadosParcelas.Descricao_par = parcelas.Descricao_par;
                dadosParcelas.AtInat_par = Convert.ToInt32(parcelas.AtInat_par);

                // TipoSerie_par and, further on, CategParc_par become null when the column is
                // null; the entity property is read only for a non-null column.
                if (parcelas.IsColumnNull(parcelas.ColumnNamesCOM().TipoSerie_par))
                {
                    dadosParcelas.TipoSerie_par = default(byte?);
                }
                else
                {
                    dadosParcelas.TipoSerie_par = parcelas.TipoSerie_par;
                }

                // DataCad_par and, further on, ForaIRPF_par are assigned only when the column is
                // not null, so a null leaves whatever value a new T starts with.
                if (!parcelas.IsColumnNull(parcelas.ColumnNamesCOM().DataCad_par))
                {
                    dadosParcelas.DataCad_par = parcelas.DataCad_par;
                }

                // TipoPara_par becomes null on a null column, while the text columns UsrCad_par,
                // CategMovFin_par and Cap_par below become an empty string instead.
                if (parcelas.IsColumnNull(parcelas.ColumnNamesCOM().TipoPara_par))
                {
                    dadosParcelas.TipoPara_par = null;
                }
                else
                {
                    dadosParcelas.TipoPara_par = parcelas.TipoPara_par;
                }

                if (parcelas.IsColumnNull(parcelas.ColumnNamesCOM().UsrCad_par))
                {
                    dadosParcelas.UsrCad_par = string.Empty;
                }
                else
                {
                    dadosParcelas.UsrCad_par = parcelas.UsrCad_par;
                }

                if (parcelas.IsColumnNull(parcelas.ColumnNamesCOM().CategParc_par))
                {
                    dadosParcelas.CategParc_par = default(byte?);
                }
                else
                {
                    dadosParcelas.CategParc_par = parcelas.CategParc_par;
                }

                if (!parcelas.IsColumnNull(parcelas.ColumnNamesCOM().ForaIRPF_par))
                {
                    dadosParcelas.ForaIRPF_par = parcelas.ForaIRPF_par;
                }

                // These five flags are copied with no null check.
                dadosParcelas.DesconsiderarNoDescQuitacao_par = parcelas.DesconsiderarNoDescQuitacao_par;
                dadosParcelas.DesconsiderarNoEnvioPorEmail_par = parcelas.DesconsiderarNoEnvioPorEmail_par;
                dadosParcelas.DesconsiderarNoRateioCobranca_par = parcelas.DesconsiderarNoRateioCobranca_par;
                dadosParcelas.Financiamento_par = parcelas.Financiamento_par;
                dadosParcelas.AplicarCurvaObra_par = parcelas.AplicarCurvaObra_par;


                if (parcelas.IsColumnNull(parcelas.ColumnNamesCOM().CategMovFin_par))
                {
                    dadosParcelas.CategMovFin_par = string.Empty;
                }
                else
                {
                    dadosParcelas.CategMovFin_par = parcelas.CategMovFin_par;
                }

                if (parcelas.IsColumnNull(parcelas.ColumnNamesCOM().Cap_par))
                {
                    dadosParcelas.Cap_par = string.Empty;
                }
                else
                {
                    dadosParcelas.Cap_par = parcelas.Cap_par;
                }

                // The description aliases are not entity properties, so they are read from the
                // recordset fields by name and compared with DBNull.Value; a missing category or
                // CAP gives an empty string.
                if (parcelas.DefaultView.Fields["DescricaoCategMovFin"].Value == DBNull.Value)
                {
                    dadosParcelas.DescricaoCategMovFin = string.Empty;
                }
                else
                {
                    dadosParcelas.DescricaoCategMovFin = parcelas.DefaultView.Fields["DescricaoCategMovFin"].Value.ToString();
                }
                
                if (parcelas.DefaultView.Fields["DescricaoCap"].Value == DBNull.Value)
                {
                    dadosParcelas.DescricaoCap = string.Empty;
                }
                else
                {
                    dadosParcelas.DescricaoCap = parcelas.DefaultView.Fields["DescricaoCap"].Value.ToString();
                }
                
                lista.Add(dadosParcelas);
                // Must stay after Add so each row is mapped exactly once; without it the loop
                // never leaves the first row.
                parcelas.MoveNext();
            }

            return lista.ToArray();
        }

        /// <summary>
        /// Inclui tipo de parcela
        /// </summary>
        /// <param name="parcelas"></param>
        public void Inserir(ParcelasInfo parcelas)
        {
            // Delegates to a new Parcelas entity; the repository keeps no state of its own between
            // calls.
            var parcelasRepositorio = new Parcelas();

            parcelasRepositorio.Insert(parcelas);
        }

        /// <summary>
        /// Inserts one ParametroCobrancaObraTipoParc row through its entity.
        /// </summary>
        public void InserirPadraoCobranca(ParametroCobrancaObraTipoParcInfo padraoCobranca)
        {
            var parametroCobrancaObraTipoParcRepository = new ParametroCobrancaObraTipoParc();

            parametroCobrancaObraTipoParcRepository.Insert(padraoCobranca);
        }

        /// <summary>
        /// Inserts one ParcelasMeioRecebimento row through its entity.
        /// </summary>
        public void InserirParcelasMeioRecebimento(ParcelasMeioRecebimentoInfo parcelasMeioRecebimento)
        {
            var parcelasMeioRecebimentoEntity = new ParcelasMeioRecebimento();

            parcelasMeioRecebimentoEntity.Insert(parcelasMeioRecebimento);
        }

        /// <summary>
        /// Altera um tipo de parcela selecionado
        /// </summary>
        /// <param name="parcelasInfo"></param>
        public void Alterar(ParcelasInfo parcelasInfo)
        {
            var parcelasRepositorio = new Parcelas();

            parcelasRepositorio.Alter(parcelasInfo);
        }

        /// <summary>
        /// Deleta um tipo de parcela
        /// </summary>
        /// <param name="tipoParcela"></param>
        public void Deletar(string tipoParcela)
        {
            var repositorioParcela = new Parcelas();

            // Removes only the Parcelas row; rows in OcorrenciaAutomaticaParcela and
            // ParametroCobrancaObraTipoParc are deleted by the separate methods below.
            repositorioParcela.Delete(tipoParcela);
        }

        public void DeletarOcorrenciaAutomaticaParcela(string tipoParcela)
        {
            OcorrenciaAutomaticaParcela repositorioOcorrenciaAutomaticaParcela = new OcorrenciaAutomaticaParcela();
            // Deletes every OcorrenciaAutomaticaParcela row of the type; the affected-row count is
            // filled in but not used.
            string cmdString = @"DELETE
                            FROM OcorrenciaAutomaticaParcela
                            WHERE TipoPar_oap = '"+ ProtegerTexto(tipoParcela) +@"'
                            ";

            ListDictionary dictionary = null;
            var rowsAfected = 0;

            // adCmdText makes the command treat cmdString as plain SQL text.
            repositorioOcorrenciaAutomaticaParcela.ExecuteSql(cmdString, ref dictionary, CommandTypeEnum.adCmdText, ref rowsAfected);
        }

        public void DeletarParametroCobrancaObraTipoParc(string tipoParcela)
        {
            ParametroCobrancaObraTipoParc repositorioParametroCobrancaObraTipoParc = new ParametroCobrancaObraTipoParc();
            // Deletes every ParametroCobrancaObraTipoParc row of the type, across all companies
            // and works.
            string cmdString = @"DELETE
                            FROM ParametroCobrancaObraTipoParc
                            WHERE TipoParc_pot = '" + ProtegerTexto(tipoParcela) + @"'
                            ";

            ListDictionary dictionary = null;
            var rowsAfected = 0;

            repositorioParametroCobrancaObraTipoParc.ExecuteSql(cmdString, ref dictionary, CommandTypeEnum.adCmdText, ref rowsAfected);
        }

        /// <summary>
        /// Clears the type from ConfigCapVendaEmpresa only when at least one configuration row
        /// still holds it; otherwise no UPDATE is issued.
        /// </summary>
        public void AtualizarConfigCapEmpresa(string tipoParcela)
        {
            ConfigCapVendaEmpresa repositorioConfigCapVendaEmpresa = new ConfigCapVendaEmpresa();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT
	                            Num_ccve 
                            FROM ConfigCapVendaEmpresa
                            WHERE TipoPar_ccve = '" + ProtegerTexto(tipoParcela) + @"'
                            ";

            ListDictionary dictionary = null;

            repositorioConfigCapVendaEmpresa.LoadFromSqlRepository(scmLoad, ref dictionary);

            // RowCount counts the rows the SELECT loaded, so zero skips the update.
            if(repositorioConfigCapVendaEmpresa.RowCount > 0)
            {
                LimpaCampoConfigCaoEmpresa(tipoParcela);
            }
        }

        /// <summary>
        /// Limpa o campo das configurações de Cap - venda empresa
        /// </summary>
        /// <param name="tipoParcela"></param>
        private void LimpaCampoConfigCaoEmpresa(string tipoParcela)
        {
            ConfigCapVendaEmpresa repositorioConfigCapVendaEmpresa = new ConfigCapVendaEmpresa();
            // Sets TipoPar_ccve to NULL on each row that holds the type, keeping the rows
            // themselves.
            string cmdString = @"UPDATE ConfigCapVendaEmpresa SET TipoPar_ccve = NULL 
                            WHERE TipoPar_ccve = '" + ProtegerTexto(tipoParcela) + @"'
                            ";

            ListDictionary dictionary = null;
            var rowsAfected = 0;

            repositorioConfigCapVendaEmpresa.ExecuteSql(cmdString, ref dictionary, CommandTypeEnum.adCmdText, ref rowsAfected);
        }

        /// <summary>
        /// Valida se existe ocorrencias automaticas a deletar
        /// </summary>
        /// <param name="tipoParcela"></param>
        public bool ConsultarOcorrenciaAutomaticaParcela(string tipoParcela)
        {
            // Queries ConfigParcelasVendaAuto for rows whose Tipo_cpva is the type and returns the
            // entity's load result unchanged.
            ConfigParcelasVendaAuto ConfigParcelasVendaAuto = new ConfigParcelasVendaAuto();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT
	                            NumMva_cpva 
                            FROM ConfigParcelasVendaAuto
                            WHERE Tipo_cpva = '" + ProtegerTexto(tipoParcela) + @"'
                            ";


            ListDictionary dictionary = null;
            return ConfigParcelasVendaAuto.LoadFromSqlRepository(scmLoad, ref dictionary);
        }

        /// <summary>
        /// Verifica o uso do tipo de parcela em outras tabelas antes da alteração / exclusão
        /// </summary>
        /// <param name="tipoParcela"></param>
        /// <returns>Retorno nome da tabela</returns>
        public string ConsultarSeTipoFoiUtilizado(string tipoParcela)
        {
            Parcelas repositorioParcela = new Parcelas();
            var scmLoad = string.Empty;
            // Each row pairs a table with the column that stores a parcel type code; row order
            // decides which table is reported when several use the type.
            string[,] mapa =
                {
                    { "ContasReceber","Tipo_Prc"},
                    { "ContasReceberCalc","Tipo_crc"},
                    { "ContasReceberHist","Tipo_Prc"},
                    { "CustaProprietarioRecebPtoDiv","TipoRpd_cprd"},
                    { "CustasProprietarioContasReceber","TipoPar_cpcr"},
                    { "CustasProprietarioDesconto ","TipoDct_cpds"},
                    { "DescontoCustas","Tipo_Dct"},
                    { "ModVenParcela","TipoPar_MvPar"},
                    { "ModVenParcelaViab","TipoPar_Mvpv"},
                    { "PlanRecProd","TipoParc_Pr"},
                    { "PlanRecProdExe","TipoParc_Pr"},
                    { "PlanRecProdGe","TipoParc_Pr"},
                    { "PropostaLogParc","TipoPar_plp"},
                    { "PropostaModeloParc","TipoPar_pmp"},
                    { "PropostaParcela","Tipo_pPar"},
                    { "RecebAuto","TipoPrc_Rea"},
                    { "RecebAutoConfirmado","TipoPrc_Rea"},
                    { "RecebePgtoDiv","Tipo_Rpd"},
                    { "Recebidas","Tipo_Rec"},
                    { "TaxaBoleto","TipoPrc_Txb"},
                    { "VendaDescontoImposto","TipoParc_vdi"},
                    { "VendaDescontoImpostoHist","TipoParc_vdih"},
                    { "VendaDistratoCustaSeg","Tipo_vdcs"},
                    { "VendaPlanejParametro ","TipoPar_vpp"},
                    { "VendasLogParc","Tipo_Vlp"},
                    { "VendasLogParcHist","Tipo_Vlp"},
                    { "VendRecLogParc","Tipo_Vrl"},
                    { "MapaResolucaoParcela","TipoParc_mrp"},
                    { "ParcelasForaReceitaViabil","TipoPar_pfrv"},
                    { "ProjetoVIABIL","TipoParcelaFinanciamento_viab"},
                    { "SecuritizacaoParcelaDesconsiderada","TipoPar_secpar"},
                    { "ConfigSeguroAutoParc","TipoPar_csap"},
                    { "ConfigCobrancaAutoTipoParc","TipoParGerar_ccatp"},
                    { "VendaDistratoDesconto","TipoPar_vdc"},
                    { "VendaModeloDistratoDesconto","TipoPar_vmdc"},
                    { "CampanhaDescontoParcelas","TipoPar_cdp"},
                    { "CampanhaDescontoParcelas","TipoPar_cdp"},
                    { "ConfigGestaoFinImob","TipoParcelaCorrecao_cgfi"},
                    { "ConfigGestaoFinImob","TipoParcelaResidual_cgfi"},
                    { "ConfigGestaoFinImobParcelasPosFin","TipoPar_cgpos"},
                    { "ConfigGestaoFinImobParcelasPreFin","TipoPar_cgpre"},
                    { "ConfigGestaoFinImobParcelasRecebidas","Tipo_cgpr"},
                    { "VendaCarteiraReceberRecebida","Tipo_vcr"},
                    { "VendaCarteiraParcela","Parcela_vcp"}
                };
            // 44 is the number of rows in mapa; adding or removing a row needs this bound changed
            // to match, or rows are skipped or the index runs past the array.
            for (var i = 0; i < 44; i++)
            {
                // TOP 1 limits each probe to one row; table and column names come from mapa, and
                // only the type code is quoted.
                scmLoad = $"SELECT	TOP 1 {mapa[i, 1]} FROM {mapa[i, 0]} WHERE {mapa[i, 1]} = '{ProtegerTexto(tipoParcela)}' ";

                ListDictionary dictionary = null;

                // A true load result ends the scan and returns that table's name. For example, a
                // type used in both ContasReceber and Recebidas reports ContasReceber, the earlier
                // row.
                if (repositorioParcela.LoadFromSqlRepository(scmLoad, ref dictionary))
                {
                    return mapa[i, 0] ?? "";
                }
            }

            // An empty string means no mapped table gave a true load result.
            return "";
        }

        /// <summary>
        /// Looks for a different type with AtInat_par = 0 that has the same category, excluding
        /// tipoParcela itself, and returns the load result.
        /// </summary>
        public bool VerificaExisteCategAtiva(byte? categoria, string tipoParcela)
        {
            Parcelas repositorioParcela = new Parcelas();
            var scmLoad = string.Empty;

            // categoria is concatenated without ProtegerTexto. A null categoria becomes an empty
            // literal, giving CategParc_par = '', while 3 gives '3'.
            scmLoad = @"SELECT
	                            CategParc_par 
                            FROM Parcelas
                            WHERE CategParc_par = '"+ categoria +@"' 
                            AND Tipo_par != '"+ProtegerTexto(tipoParcela)+ @"'
                            AND AtInat_par = 0
                            ";

            ListDictionary dictionary = null;

            return repositorioParcela.LoadFromSqlRepository(scmLoad, ref dictionary);

        }

        /// <summary>
        /// Returns the type's category as text from the first loaded row, or an empty string when
        /// the type is not found.
        /// </summary>
        public string VerificaCategAtual(string tipoParcela)
        {
            Parcelas repositorioParcela = new Parcelas();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT
	                            CategParc_par 
                            FROM Parcelas
                            WHERE 
                            Tipo_par = '" + ProtegerTexto(tipoParcela) + @"'                            
                            ";

            ListDictionary dictionary = null;

            repositorioParcela.LoadFromSqlRepository(scmLoad, ref dictionary);

            // EOF straight after loading means no row matched.
            if (repositorioParcela.DefaultView.EOF)
            {
                return "";
            }

            return repositorioParcela.CategParc_par.ToString();
        }

        /// <summary>
        /// Reports, through the load result, whether the type appears in ContasReceber or
        /// Recebidas, with UNION merging both probes into one query.
        /// </summary>
        public bool VerificaExisteTipoParcelaTipodefinido(string tipoParcela)
        {
            Parcelas repositorioParcela = new Parcelas();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT 
	                             Tipo_Prc
                             FROM 
                                 ContasReceber
                             WHERE Tipo_Prc = '" + ProtegerTexto(tipoParcela) +@"'
                             UNION 
                             SELECT 
                                 Tipo_Rec
                             FROM 
                                 Recebidas
                             WHERE Tipo_Rec = '" + ProtegerTexto(tipoParcela) + @"'
                            ";

            ListDictionary dictionary = null;
            return repositorioParcela.LoadFromSqlRepository(scmLoad, ref dictionary);
        }

        /// <summary>
        /// Returns the stored type code when the type exists in Parcelas, and null when no row
        /// comes back.
        /// </summary>
        public string VerificaSeExisteTipoParcela(string tipoParcela)
        {
            Parcelas repositorioParcela = new Parcelas();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT 
	                             Tipo_par
                             FROM 
                                 Parcelas
                             WHERE Tipo_Par = '" + ProtegerTexto(tipoParcela) + @"'
                            ";

            ListDictionary dictionary = null;
            repositorioParcela.LoadFromSqlRepository(scmLoad, ref dictionary);

            if (repositorioParcela.DefaultView.EOF)
            {
                return null;
            }

            return repositorioParcela.Tipo_par.ToString();
        }

        /// <summary>
        /// Runs the same lookup as VerificaSeExisteTipoParcela, returning the stored code or null.
        /// </summary>
        public string VerificaSeAlterouTipoParcela(string tipoParcela)
        {
            Parcelas repositorioParcela = new Parcelas();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT 
	                             Tipo_par
                             FROM 
                                 Parcelas
                             WHERE Tipo_Par = '" + ProtegerTexto(tipoParcela) + @"'
                            ";

            ListDictionary dictionary = null;
            repositorioParcela.LoadFromSqlRepository(scmLoad, ref dictionary);

            if (repositorioParcela.DefaultView.EOF)
            {
                return null;
            }

            return repositorioParcela.Tipo_par.ToString();
        }

        /// <summary>
        /// Returns the stored description of the type, or null when the type is not found.
        /// </summary>
        public string VerificaSeAlterouDescParcela(string tipoParcela)
        {
            Parcelas repositorioParcela = new Parcelas();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT 
	                             Descricao_par
                             FROM 
                                 Parcelas
                             WHERE Tipo_Par = '" + ProtegerTexto(tipoParcela) + @"'
                            ";

            ListDictionary dictionary = null;
            repositorioParcela.LoadFromSqlRepository(scmLoad, ref dictionary);

            if (repositorioParcela.DefaultView.EOF)
            {
                return null;
            }

            return repositorioParcela.Descricao_par;
        }

        /// <summary>
        /// Doubles single quotes as in ParametroCobrancaRepository: O'Neil becomes O''Neil, and
        /// null stays null.
        /// </summary>
        private static string ProtegerTexto(string valor)
        {
            return valor == null ? null : valor.Replace("'", "''");
        }
    }
}
