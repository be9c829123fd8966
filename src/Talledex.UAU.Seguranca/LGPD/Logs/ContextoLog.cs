/*
 * Defines the catalogue of LGPD usage-log contexts and writes it to the ContextoLGPD table.
 * ContextoLog describes one context by an ID, description, summary and person type, plus a
 * LayoutFiscal for fiscal obligations. Fixed contexts are static fields with IDs in the 200, 300,
 * 400 and 500 ranges, while layout contexts take the layout's own ID. The ContextoExtensao methods
 * append groups of contexts to a list, and MapaContextoLog calls all five of them once in its
 * constructor. ExecutarScriptManutencaoContextoLogUsoLGPD then turns that list into one INSERT or
 * UPDATE per context and runs it inside a transaction.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Talledex.UAU.DAL;
using Talledex.UAU.Repositorio;
using Talledex.UAU.Seguranca.LGPD.MapaLayouts.Interfaces;

namespace Talledex.UAU.Seguranca.LGPD.Logs
{
    static class ContextoExtensao
    {
        /// <summary>
        /// Creates a new ContextoLog for each of the 22 LayoutFiscal entries, so each of these
        /// contexts carries a Layout and takes that layout's ID; descricao supplies the common
        /// prefix of every description.
        /// </summary>
        internal static void ConfigurarContextoLayoutsFiscais(this List<ContextoLog> lista)
        {
            var descricao = "Informações utilizadas no contexto da obrigação ";

            lista.Add(new ContextoLog(LayoutFiscal.eSocial, $"{descricao} trabalhista eSocial"));
            lista.Add(new ContextoLog(LayoutFiscal.RAIS, $"{descricao} fiscal RAIS"));
            lista.Add(new ContextoLog(LayoutFiscal.DIMOB, $"{descricao} fiscal DIMOB"));
            lista.Add(new ContextoLog(LayoutFiscal.DIRF, $"{descricao} fiscal DIRF"));
            lista.Add(new ContextoLog(LayoutFiscal.CAGED, $"{descricao} trabalhista CAGED"));
            lista.Add(new ContextoLog(LayoutFiscal.SEFIP, $"{descricao} fiscal SEFIP"));
            lista.Add(new ContextoLog(LayoutFiscal.REINF, $"{descricao} fiscal REINF"));
            lista.Add(new ContextoLog(LayoutFiscal.ECF, $"{descricao} fiscal ECF"));
            lista.Add(new ContextoLog(LayoutFiscal.ECD, $"{descricao} fiscal ECD"));
            lista.Add(new ContextoLog(LayoutFiscal.EFDContribuicoes, $"{descricao} fiscal EFD - Contribuições"));
            lista.Add(new ContextoLog(LayoutFiscal.EfdICmsIpi, $"{descricao} fiscais EFD / ICMS / IPI"));
            lista.Add(new ContextoLog(LayoutFiscal.NFe, $"{descricao} fiscais NF-e"));
            lista.Add(new ContextoLog(LayoutFiscal.Boleto, $"{descricao} contratual Emissão de boleto"));
            lista.Add(new ContextoLog(LayoutFiscal.SPC, $"{descricao} contratual SPC"));
            lista.Add(new ContextoLog(LayoutFiscal.Cobranca, $"{descricao} contratual cobrança"));
            lista.Add(new ContextoLog(LayoutFiscal.Contrato, $"{descricao} Contratual Contrato"));
            lista.Add(new ContextoLog(LayoutFiscal.Pagamento, $"{descricao} Contratual Pagamento"));
            lista.Add(new ContextoLog(LayoutFiscal.SeguroDesemprego, $"{descricao} trabalhista Seguro desemprego"));
            lista.Add(new ContextoLog(LayoutFiscal.NIS, $"{descricao} trabalhista NIS"));
            lista.Add(new ContextoLog(LayoutFiscal.Beneficio, $"{descricao} trabalhista Benefício "));
            lista.Add(new ContextoLog(LayoutFiscal.GRRF, $"{descricao} trabalhista GRRF"));
            lista.Add(new ContextoLog(LayoutFiscal.Qualificacao, $"{descricao} Qualificação cadastral"));


        }

        /// <summary>
        /// Adds the seven static person register contexts, IDs 200 to 206; the same shared
        /// instances are added each time, not copies.
        /// </summary>
        internal static void ConfigurarContextoCadastroPessoas(this List<ContextoLog> lista)
        {
            lista.Add(ContextoLog.CadastroPessoas);
            lista.Add(ContextoLog.PessoasTelefone);
            lista.Add(ContextoLog.PessoasDocumento);
            lista.Add(ContextoLog.PessoasContaBancaria);
            lista.Add(ContextoLog.PessoasPNE);
            lista.Add(ContextoLog.PessoasDependente);
            lista.Add(ContextoLog.PessoasBens);
        }

        /// <summary>
        /// Adds the five prospect register contexts, IDs 300 to 304.
        /// </summary>
        internal static void ConfigurarContextoCadastroProspects(this List<ContextoLog> lista)
        {
            lista.Add(ContextoLog.CadastroProspects);
            lista.Add(ContextoLog.ProspectsTelefone);
            lista.Add(ContextoLog.ProspectsDocumento);
            lista.Add(ContextoLog.ProspectsContaBancaria);
            lista.Add(ContextoLog.ProspectsDependente);
        }

        /// <summary>
        /// Adds the eight block, unblock and report contexts, IDs 400 to 407, in an order that
        /// differs from the ID order.
        /// </summary>
        internal static void ConfigurarContextoProcessoLGPD(this List<ContextoLog> lista)
        {
            lista.Add(ContextoLog.BloqueioPessoas);
            lista.Add(ContextoLog.BloqueioProspects);
            lista.Add(ContextoLog.DesbloqueioPessoas);
            lista.Add(ContextoLog.DesbloqueioProspects);
            lista.Add(ContextoLog.RelatorioDadosPessoas);
            lista.Add(ContextoLog.RelatorioDadosProspects);
            lista.Add(ContextoLog.RelatorioLogsPessoas);
            lista.Add(ContextoLog.RelatorioLogsProspects);
        }

        /// <summary>
        /// Adds the three API request contexts, IDs 500 to 502; the proposal context is typed as
        /// Prospect.
        /// </summary>
        internal static void ConfigurarContextoAPIs(this List<ContextoLog> lista)
        {
            lista.Add(ContextoLog.CadastroPessoaAPI);
            lista.Add(ContextoLog.CadastroProspectAPI);
            lista.Add(ContextoLog.CadastroPropostaAPI);
        }

    }

    /// <summary>
    /// One log context. Its properties have private setters, so an instance cannot change once
    /// built, and Layout stays null for every context not made from a LayoutFiscal.
    /// </summary>
    public class ContextoLog : IDisposable
    {
        public int ID { get; private set; }
        public string Descricao { get; private set; }
        public string Resumo { get; private set; }
        public enTipoCadastro TipoPessoa { get; private set; }
        public LayoutFiscal Layout { get; private set; }

        //CADASTRO DE PESSOA
        public static ContextoLog CadastroPessoas = new ContextoLog(200, enTipoCadastro.Pessoa, "Cadatro de Pessoas", "Cadastro de Pessoas");
        public static ContextoLog PessoasTelefone = new ContextoLog(201, enTipoCadastro.Pessoa, "Cadatro de telefone", "Cadastro de telefone");
        public static ContextoLog PessoasDocumento = new ContextoLog(202, enTipoCadastro.Pessoa, "Cadatro de documentos", "Cadastro de documentos");
        public static ContextoLog PessoasContaBancaria = new ContextoLog(203, enTipoCadastro.Pessoa, "Cadatro de conta bancária", "Cadastro de conta bancária");
        public static ContextoLog PessoasPNE = new ContextoLog(204, enTipoCadastro.Pessoa, "Cadatro de portador de necessidades especiais (PNE)", "Cadatro de portador de necessidades especiais (PNE)");
        public static ContextoLog PessoasDependente = new ContextoLog(205, enTipoCadastro.Pessoa, "Dependentes de Pessoas", "Dependentes de Pessoas");
        public static ContextoLog PessoasBens = new ContextoLog(206, enTipoCadastro.Pessoa, "Cadastro de Bens", "Cadastro de Bens");


        //CADASTRO DE PROSPECT
        public static ContextoLog CadastroProspects = new ContextoLog(300, enTipoCadastro.Prospect, "Cadatro de Propects", "Cadastro de Prospects");
        public static ContextoLog ProspectsTelefone = new ContextoLog(301, enTipoCadastro.Prospect, "Telefone de Prospects", "Telefone de Prospects");
        public static ContextoLog ProspectsDocumento = new ContextoLog(302, enTipoCadastro.Prospect, "Documentos de Prospects", "Documentos de Prospects");
        public static ContextoLog ProspectsContaBancaria = new ContextoLog(303, enTipoCadastro.Prospect, "Conta Bancária de Prospects", "Conta Bancária de Prospects");
        public static ContextoLog ProspectsDependente = new ContextoLog(304, enTipoCadastro.Prospect, "Dependentes de Prospects", "Dependentes de Prospects");

        //RELATORIOS

        public static ContextoLog BloqueioPessoas = new ContextoLog(400, enTipoCadastro.Pessoa, "Bloqueio das informações pessoais no cadastro de pessoas", "Bloqueio das informações pessoais no cadastro de pessoas");
        public static ContextoLog BloqueioProspects = new ContextoLog(401, enTipoCadastro.Prospect, "Bloqueio das informações pessoais no cadastro de prospect", "Bloqueio das informações pessoais no cadastro de prospect");

        public static ContextoLog DesbloqueioPessoas = new ContextoLog(402, enTipoCadastro.Pessoa, "Desbloqueio das informações pessoais no cadastro de pessoas", "Desbloqueio das informações pessoais no cadastro de pessoas");
        public static ContextoLog DesbloqueioProspects = new ContextoLog(403, enTipoCadastro.Prospect, "Desbloqueio das informações pessoais no cadastro de prospects", "Desbloqueio das informações pessoais no cadastro de prospects");

        public static ContextoLog RelatorioLogsPessoas = new ContextoLog(404, enTipoCadastro.Pessoa, "Emissão de relatório de logs de uso dos dados de pessoas", "Emissão de relatório de logs de uso dos dados de pessoas");
        public static ContextoLog RelatorioLogsProspects = new ContextoLog(405, enTipoCadastro.Prospect, "Emissão de relatório de logs de uso dos dados de prospects ", "Emissão de relatório de logs de uso dos dados de prospects ");

        public static ContextoLog RelatorioDadosPessoas = new ContextoLog(406, enTipoCadastro.Pessoa, "Emissão de relatório de dados pessoais, cadastro de pessoas", "Emissão de relatório de dados pessoais, cadastro de pessoas");
        public static ContextoLog RelatorioDadosProspects = new ContextoLog(407, enTipoCadastro.Prospect, "Emissão de relatório de dados pessoais, cadastro de prospects ", "Emissão de relatório de dados pessoais, cadastro de prospects ");

        //APIS

        public static ContextoLog CadastroPessoaAPI = new ContextoLog(500, enTipoCadastro.Pessoa, "Requisição para cadastro de Pessoas API", "Requisição para cadastro de Pessoas API");
        public static ContextoLog CadastroProspectAPI = new ContextoLog(501, enTipoCadastro.Prospect, "Requisição para cadastro de Prospect API", "Requisição para cadastro de Prospect API");
        public static ContextoLog CadastroPropostaAPI = new ContextoLog(502, enTipoCadastro.Prospect, "Requisição para cadastro de Proposta API", "Requisição para cadastro de Proposta API");


        /// <summary>
        /// Builds a fixed context with no Layout; the maintenance script writes NULL into
        /// CodColgpd_clgpd for such contexts.
        /// </summary>
        public ContextoLog(int id, enTipoCadastro tipoPessoa, string descricao, string resumo)
        {
            this.ID = id;
            this.TipoPessoa = tipoPessoa;
            this.Descricao = descricao;
            this.Resumo = resumo;
        }

        /// <summary>
        /// ID and Resumo are copied from the layout's ID and Nome, and TipoPessoa is always Pessoa.
        /// Because the ID is the layout's, layout IDs must stay clear of the fixed context IDs, or
        /// two contexts would target the same ContextoLGPD row.
        /// </summary>
        public ContextoLog(LayoutFiscal layout, string descricao)
        {
            this.ID = layout.ID;
            this.Descricao = descricao;
            this.Resumo = layout.Nome;
            this.Layout = layout;
            this.TipoPessoa = enTipoCadastro.Pessoa;
        }

        /// <summary>
        /// Leaves ID at 0 and every text and Layout null.
        /// </summary>
        public ContextoLog()
        { }

        /// <summary>
        /// Releases nothing; it only suppresses finalization, which lets callers wrap a context in
        /// a using block.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Equal only when all five properties match; Layout is compared with LayoutFiscal's
        /// default equality, and two contexts without a Layout compare equal on that field.
        /// </summary>
        public override bool Equals(object obj)
        {
            var log = obj as ContextoLog;
            return log != null &&
                   ID == log.ID &&
                   Descricao == log.Descricao &&
                   Resumo == log.Resumo &&
                   TipoPessoa == log.TipoPessoa &&
                   EqualityComparer<LayoutFiscal>.Default.Equals(Layout, log.Layout);
        }

        /// <summary>
        /// Combines the same five properties as Equals, so equal contexts give equal hashes.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = -540701357;
            hashCode = hashCode * -1521134295 + ID.GetHashCode();
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(Descricao);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(Resumo);
            hashCode = hashCode * -1521134295 + TipoPessoa.GetHashCode();
            hashCode = hashCode * -1521134295 + EqualityComparer<LayoutFiscal>.Default.GetHashCode(Layout);
            return hashCode;
        }
    }

    /// <summary>
    /// Classe responsável por controlar quais os log de dados utilizados deve ser inseridos nas tabelas GERAIS de LOG
    /// </summary>
    public sealed class MapaContextoLog : IDisposable
    {
        /// <summary>
        /// Filled in place by the constructor; Contextos returns this same list, not a copy.
        /// </summary>
        readonly List<ContextoLog> _contextos = new List<ContextoLog>();

        /// <summary>
        /// Runs Contextos once, which leaves 45 contexts in the list: 22 layout, 7 person, 5
        /// prospect, 8 LGPD process and 3 API.
        /// </summary>
        public MapaContextoLog()
        {
            _contextos = Contextos();
        }

        /// <summary>
        /// Appends every group to the existing list and returns it. Each further call appends
        /// another full set of 45, so the list then holds each context more than once and the
        /// script emits a statement for every copy.
        /// </summary>
        public List<ContextoLog> Contextos()
        {
            this._contextos.ConfigurarContextoLayoutsFiscais();
            this._contextos.ConfigurarContextoCadastroPessoas();
            this._contextos.ConfigurarContextoCadastroProspects();
            this._contextos.ConfigurarContextoProcessoLGPD();
            this._contextos.ConfigurarContextoAPIs();
            return this._contextos;
        }

        /// <summary>
        /// Doubles single quotes so the text fits inside a SQL string literal; for example, d'água
        /// becomes d''água. Null stays null, which the interpolation then writes as an empty
        /// literal ''.
        /// </summary>
        private static string EscaparTexto(string valor)
        {
            return valor?.Replace("'", "''");
        }

        /// <summary>
        /// Builds one statement per context, choosing INSERT or UPDATE by loading the ContextoLGPD
        /// row with that context's ID before any statement runs, and reloads the same ContextoLGPD
        /// object for each item. Layout contexts write the layout's ID to CodColgpd_clgpd and the
        /// rest write NULL. For a layout context with no row, this yields an INSERT that quotes the
        /// layout ID both as Cod_clgpd and as CodColgpd_clgpd. An existing row instead gets an
        /// UPDATE of the description, the summary and that column.
        /// </summary>
        private StringBuilder GetScriptManutencaoContextoLogUsoLGPD()
        {
            // Column order must match the VALUES lists below: ID, description, summary, layout
            // code.
            var campos = "Cod_clgpd,  Descricao_clgpd, Resumo_clgpd, CodColgpd_clgpd";
            var str = new StringBuilder();
            var contexto = new ContextoLGPD();
            foreach (var item in _contextos)
            {
                var descricao = EscaparTexto(item.Descricao);
                var resumo = EscaparTexto(item.Resumo);
                contexto.LoadByPrimaryKey(item.ID);
                if (contexto.RowCount > 0)
                {
                    if (item.Layout != null)
                    {
                        str.AppendLine(
                                       $"UPDATE ContextoLGPD SET Descricao_clgpd = '{descricao}'," +
                                       $" Resumo_clgpd = '{resumo}', CodColgpd_clgpd = '{item.Layout.ID}'" +
                                       $" WHERE Cod_clgpd = {item.ID};"
                                       );
                    }
                    else
                    {
                        str.AppendLine(
                                       $"UPDATE ContextoLGPD SET Descricao_clgpd = '{descricao}', Resumo_clgpd = '{resumo}', CodColgpd_clgpd = NULL" +
                                       $" WHERE Cod_clgpd = {item.ID};"
                                      );

                    }
                }
                else
                {
                    if (item.Layout != null)
                    {
                        str.AppendLine($"INSERT INTO ContextoLGPD ( {campos} ) VALUES ('{item.ID}', '{descricao}', '{resumo}', '{item.Layout.ID}');");
                    }
                    else
                    {
                        str.AppendLine($"INSERT INTO ContextoLGPD ( {campos} ) VALUES ('{item.ID}', '{descricao}', '{resumo}', NULL);");
                    }
                }
            }
            return str;
        }

        /// <summary>
        /// Runs the whole script as one text command inside the thread's transaction. The
        /// transaction starts before the script is built, so the existence reads also run inside
        /// it. On success it commits, and any exception rolls back every statement and is thrown
        /// again.
        /// </summary>
        public void ExecutarScriptManutencaoContextoLogUsoLGPD()
        {
            var trans = TransactionMgr.ThreadTransactionMgr();
            try
            {
                System.Collections.Specialized.ListDictionary list = new System.Collections.Specialized.ListDictionary();
                SqlClientEntity ent = new SqlClientEntity();
                int regAfected = 0;
                // No parameters are passed: the list goes as null and the script carries all its
                // values inline.
                list = null;
                trans.BeginTransaction();
                var str = GetScriptManutencaoContextoLogUsoLGPD().ToString();
                ent.ExecuteSql(str, ref list, UAUADODB.CommandTypeEnum.adCmdText, ref regAfected);
                trans.CommitTransaction();
            }
            catch (Exception ex)
            {
                trans.RollbackTransaction();
                throw ex;
            }
        }

        /// <summary>
        /// Releases nothing beyond suppressing finalization.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }

}
