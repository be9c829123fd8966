/*
 * Reads and writes signature envelopes, their documents and signers, and the links from an
 * envelope to a sale, payment process or person, using the connection and transaction held by the
 * base service. Saving goes parent first: GravarEnvelopeAssinaturaDocumentos stores the envelope,
 * copies its key into each document, then copies each document key into the signatures. The search
 * methods build SQL text step by step, appending WHERE conditions only for the filters supplied,
 * and two of them start from the base SELECT returned by RetonaSqlEnvelopes. Comma-separated
 * filter lists are split by SepararLista and become either numbered SqlParameters through
 * AdicionarParametrosLista or Dapper list parameters. Further queries list sales, sale history and
 * cancellation rows, payment processes and people, mostly by company and obra.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Sistema;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    /// <summary>
    /// The class relies on UauSqlServiceBase for UAUConnection, UAUTransaction, Insert and Update;
    /// every query here passes UAUTransaction, so reads and writes run inside the caller's
    /// transaction and see its uncommitted changes.
    /// </summary>
    [SqlServerName]
    internal class DocumentosEnvelopesService : UauSqlServiceBase, IDocumentosEnvelopesService
    {
        /// <summary>
        /// The transaction is handed to the base class; the service keeps no other state of its
        /// own, so its queries are bound to that transaction.
        /// </summary>
        public DocumentosEnvelopesService(IDbTransaction transaction) : base(transaction)
        {
        }

        public Interfaces.Dto.IEnvelopesDocsDto CreateNewEnvelopesDocsDto()
        {
            // Returns a fresh DTO; nothing is read from or written to the database.
            return new EnvelopesDocsDto();
        }

        public IEnvelopesDocs infoEnvelopesDocsParametroExterno(string nome_int, string parametroExterno_envd)
        {
            // SELECT * over three joined tables is mapped onto EnvelopesDocs by Dapper, which
            // fills only properties whose names match columns, so envelope and integration columns
            // are dropped unless EnvelopesDocs has like-named members. FirstOrDefault gives null
            // when nothing matches and, with no ORDER BY, an arbitrary row when several do.
            return this.UAUConnection.Query<EnvelopesDocs>(
                    @"SELECT * FROM EnvelopesDocs
                        INNER JOIN Envelopes ON
	                        Envelopes.Num_env = EnvelopesDocs.NumEnv_envd
                        INNER JOIN Integracao ON 
	                        Integracao.Num_int = Envelopes.NumInt_env
                        WHERE Nome_int = @Nome_int 
                        AND ParametroExterno_envd = @ParametroExterno_envd", new 
                        { 
                            Nome_int = nome_int,
                            ParametroExterno_envd = parametroExterno_envd 
                        }, 
                        this.UAUTransaction, true).FirstOrDefault();

        }

        public void GravarEnvelopeAssinaturaDocumentos(IEnvelopes envelope, IEnvelopesDocs[] documentos, IEnvelopesAssinaturas[] assinaturas)
        {
            // A positive Num_env marks an envelope already stored, so it is updated; zero or a
            // negative value means a new row, and the key returned by Insert is written back so
            // the documents below can point at it.
            if (envelope.Num_env > 0)
            {
                //Alterar
                this.Update(envelope);
            }
            else
            {
                //Incluir
                envelope.Num_env = (int)this.Insert(envelope);
            }

            // With no documents, only the envelope is saved and the method returns; signatures are
            // not saved on this path because they are only written inside the document loop.
            if (documentos == null || documentos.Length == 0)
            {
                return;
            }

            for (int documento = 0; documento < documentos.Length; documento++)
            {
                // The parent key is copied before saving, so new and existing documents alike end
                // up attached to this envelope even if they arrived pointing elsewhere.
                documentos[documento].NumEnv_envd = envelope.Num_env;

                // Same rule as for the envelope: a positive Num_envd updates, otherwise the
                // document is inserted and the new key is kept for the signatures below.
                if (documentos[documento].Num_envd > 0)
                {
                    //Alterar
                    this.Update(documentos[documento]);
                }
                else
                {
                    //Incluir
                    documentos[documento].Num_envd = (int)this.Insert(documentos[documento]);
                }

                // A null or empty signature array skips only the inner loop; the remaining
                // documents are still saved.
                if (assinaturas == null || assinaturas.Length == 0)
                {
                    continue;
                }

                for (int assinatura = 0; assinatura < assinaturas.Length; assinatura++)
                {
                    assinaturas[assinatura].NumEnvd_enva = documentos[documento].Num_envd;

                    if (assinaturas[assinatura].Num_enva > 0)
                    {
                        //Alterar
                        this.Update(assinaturas[assinatura]);
                    }
                    else
                    {
                        //Incluir
                        this.Insert(assinaturas[assinatura]);
                    }
                }
            }
        }

        /// <summary>
        /// Returns at most three rows, one per link table (sale, person, payment process), each
        /// labelled in the Tipo column; an envelope with no link gives an empty table. TOP 1 keeps
        /// a single row per branch even if a link table holds several rows for the envelope, and
        /// person rows carry NULL Empresa and Obra so all branches share one column layout.
        /// </summary>
        public DataTable ConsultarProcessoVincDocumentID(string numEnv)
        {
            var sql = @"
                           SELECT TOP 1 E.Num_env AS Codigo, V.Empresa_epvv AS Empresa, 
                                       V.Obra_epvv AS Obra, V.Venda_epvv AS Processo, 'Venda' AS Tipo 
                           FROM Envelopes E 
                           JOIN EnvelopeProcessoVincVenda V ON E.Num_env = V.NumEnv_epvv 
                           WHERE E.Num_env = @NumEnv
                           UNION ALL
                           SELECT TOP 1 E.Num_env AS Codigo, NULL AS Empresa, NULL AS Obra, 
                                       P.CodPes_envp AS Processo, 'Pessoa' AS Tipo 
                           FROM Envelopes E 
                           JOIN EnvelopeProcessoVincPessoa P ON E.Num_env = P.NumEnv_envp 
                           WHERE E.Num_env = @NumEnv
                           UNION ALL
                           SELECT TOP 1 E.Num_env AS Codigo, G.Empresa_epvp AS Empresa, 
                                       G.Obra_epvp AS Obra, G.Processo_epvp AS Processo, 'ProcessoPagamento' AS Tipo 
                           FROM Envelopes E 
                           JOIN EnvelopeProcessoVincPgto G ON E.Num_env = G.NumEnv_epvp 
                           WHERE E.Num_env = @NumEnv;
                          ";

            // numEnv is sent as a string and compared with the integer Num_env, so SQL Server
            // converts it; a value that is not numeric makes the query fail with a conversion
            // error.
            SqlCommand command = new SqlCommand(sql, this.UAUConnection as SqlConnection, this.UAUTransaction as SqlTransaction);
            command.Parameters.AddWithValue("@NumEnv", numEnv);

            // Fill runs the command and loads every result row into the new DataTable.
            SqlDataAdapter da = new SqlDataAdapter(command);
            DataTable dataTable = new DataTable();
            da.Fill(dataTable);
            return dataTable;
        }

        public void GravarEnvelopeProcessoVincVenda(int numEnv, string empresa, string obra, string venda)
        {
            // Inserts one sale link row for the envelope with NumVendHist_epvv stored as SQL NULL;
            // the overload below fills that column instead.
            var sql = @"INSERT INTO EnvelopeProcessoVincVenda (NumEnv_epvv, Empresa_epvv, Obra_epvv, Venda_epvv, NumVendHist_epvv)
                   VALUES (@NumEnv, @Empresa, @Obra, @Venda, @VendaHistorico);";

            using (SqlCommand command = new SqlCommand(sql, this.UAUConnection as SqlConnection, this.UAUTransaction as SqlTransaction))
            {
                // Adicionando os parâmetros ao comando
                command.Parameters.AddWithValue("@NumEnv", numEnv);
                command.Parameters.AddWithValue("@Empresa", empresa);
                command.Parameters.AddWithValue("@Obra", obra);
                command.Parameters.AddWithValue("@Venda", venda);
                command.Parameters.AddWithValue("@VendaHistorico", DBNull.Value);
                // Executando o comando
                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Same insert as the overload above, but also stores the sale history number; apart from
        /// the envelope key every value is a string, so conversion to the column types happens in
        /// SQL Server.
        /// </summary>
        public void GravarEnvelopeProcessoVincVenda(int numEnv, string empresa, string obra, string venda, string vendaHistorico)
        {
            var sql = @"INSERT INTO EnvelopeProcessoVincVenda (NumEnv_epvv, Empresa_epvv, Obra_epvv, Venda_epvv, NumVendHist_epvv)
                           VALUES (@NumEnv, @Empresa, @Obra, @Venda, @VendaHistorico);";

            using (SqlCommand command = new SqlCommand(sql, this.UAUConnection as SqlConnection, this.UAUTransaction as SqlTransaction))
            {
                // Adicionando os parâmetros ao comando
                command.Parameters.AddWithValue("@NumEnv", numEnv);
                command.Parameters.AddWithValue("@Empresa", empresa);
                command.Parameters.AddWithValue("@Obra", obra);
                command.Parameters.AddWithValue("@Venda", venda);
                command.Parameters.AddWithValue("@VendaHistorico", vendaHistorico);
                // Executando o comando
                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Inserts one payment-process link row; this method does not look for an existing link, so
        /// calling it twice adds a second row unless a database constraint rejects it, and
        /// ConsultarProcessoVincDocumentID then shows only one of them.
        /// </summary>
        public void GravarEnvelopeProcessoVincPgto(int numEnv, string empresa, string obra, string processo)
        {
            var sql = @"INSERT INTO EnvelopeProcessoVincPgto (NumEnv_epvp, Empresa_epvp, Obra_epvp, Processo_epvp)
                           VALUES (@NumEnv, @Empresa, @Obra, @Processo);";

            using (SqlCommand command = new SqlCommand(sql, this.UAUConnection as SqlConnection, this.UAUTransaction as SqlTransaction))
            {
                // Adicionando os parâmetros ao comando
                command.Parameters.AddWithValue("@NumEnv", numEnv);
                command.Parameters.AddWithValue("@Empresa", empresa);
                command.Parameters.AddWithValue("@Obra", obra);
                command.Parameters.AddWithValue("@Processo", processo);
                // Executando o comando
                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Inserts one person link row pairing the envelope key with the person code.
        /// </summary>
        public void GravarEnvelopeProcessoVincPessoa(int numEnv, string codPessoa)
        {
            var sql = @"INSERT INTO EnvelopeProcessoVincPessoa (NumEnv_envp, CodPes_envp)
                           VALUES (@NumEnv, @CodPes);";

            using (SqlCommand command = new SqlCommand(sql, this.UAUConnection as SqlConnection, this.UAUTransaction as SqlTransaction))
            {
                // Adicionando os parâmetros ao comando
                command.Parameters.AddWithValue("@NumEnv", numEnv);
                command.Parameters.AddWithValue("@CodPes", codPessoa);
                // Executando o comando
                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Returns one row per signature, joined to its document and envelope, with the envelope
        /// columns repeated on each row. Every filter is optional; with all of them null or empty
        /// the query has no WHERE and lists every signature.
        /// </summary>
        public DataTable ConsultarAssinaturasEnviadas
            (string chavesIntegracao,
            int? codigoDoEnvelope = null,
            int? status = null,
            DateTime? dataInicio = null,
            DateTime? dataFim = null)
        {
            string valorFull = string.Empty;

            // isFirst records whether a condition has already been written, so later ones know
            // whether to prefix AND; e.g. only status 2 gives " WHERE ea.Status_enva = 2", while
            // integration plus status gives " WHERE e.NumInt_env = (...) AND ea.Status_enva = 2".
            bool isFirst = true;

            // DocumentoDigital is the integration name, fetched by a correlated subquery per row
            // rather than by a join.
            valorFull = @"SELECT  e.Num_env AS num_envelope, 
                                     (select Nome_int from Integracao where Num_int = e.NumInt_env) AS DocumentoDigital,
                                     e.NumExterno_env AS NumExterno_env, 
		                             e.DataCad_env AS DataDeCad,
		                             e.UsrCad_env AS UsrDeCad,
		                             e.Descricao_env AS Descricao,
		                             e.Status_env AS StatusDoEnvelope,
	                                 ea.Num_enva AS id_assinatura, 
	                                 ea.NumEnvd_enva AS id_documento, 
	                                 ea.Email_enva, 
	                                 ea.Nome_enva, 
	                                 ea.Status_enva,
                                     ea.Ordem_enva,
		                             ea.NumEnvd_enva,
                                     ea.AcaoSignatario_enva
                                FROM EnvelopesAssinaturas AS ea
                                INNER JOIN EnvelopesDocs AS ed
                                ON ed.Num_envd = ea.NumEnvd_enva
                                INNER JOIN dbo.Envelopes AS e
                                ON e.Num_env = ed.NumEnv_envd";

            // WHERE is written only when at least one filter is present, since a bare WHERE would
            // be invalid SQL.
            if (!string.IsNullOrEmpty(chavesIntegracao) || codigoDoEnvelope.HasValue || status.HasValue || dataInicio.HasValue || dataFim.HasValue)
            {
                valorFull += " WHERE";

                if (!string.IsNullOrEmpty(chavesIntegracao))
                {
                    // The integration is matched by name through a scalar subquery; an unknown
                    // name yields NULL so no rows match, and several integrations with the same
                    // name make the subquery raise an error.
                    valorFull += " e.NumInt_env = (select Num_int from integracao where Nome_int = @ChavesIntegracao)";
                    isFirst = false;
                }

                if (codigoDoEnvelope.HasValue)
                {
                    if (isFirst)
                    {
                        // The envelope code is written straight into the SQL text as an integer
                        // literal rather than sent as a parameter.
                        valorFull += $" e.Num_env = {codigoDoEnvelope} ";
                    }
                    else
                    {
                        valorFull += $" AND e.Num_env = {codigoDoEnvelope} ";
                    }

                    isFirst = false;
                }

                if (dataInicio.HasValue)
                {
                    if (isFirst)
                    {
                        // Both date bounds are exclusive: a signature whose envelope was stamped
                        // exactly at dataInicio or dataFim is left out.
                        valorFull += " e.DataCad_env > @DataInicio ";
                    }
                    else
                    {
                        valorFull += " AND e.DataCad_env > @DataInicio ";
                    }

                    isFirst = false;
                }

                if (dataFim.HasValue)
                {
                    if (isFirst)
                    {
                        valorFull += " e.DataCad_env < @DataFim ";
                    }
                    else
                    {
                        valorFull += " AND e.DataCad_env < @DataFim ";
                    }

                    isFirst = false;
                }

                if (status.HasValue)
                {
                    if (isFirst)
                    {
                        // This filters on each signature's own status, not on the envelope status.
                        valorFull += $" ea.Status_enva  = {status} ";
                    }
                    else
                    {
                        valorFull += $" AND ea.Status_enva  = {status} ";
                    }

                    isFirst = false;
                }
            }

            SqlCommand command = new SqlCommand(valorFull, this.UAUConnection as SqlConnection, this.UAUTransaction as SqlTransaction);

            // Parameters are added under the same conditions that wrote their placeholders, so
            // every @name in the text gets a value and none is left unused.
            if (!string.IsNullOrEmpty(chavesIntegracao))
            {
                command.Parameters.AddWithValue("@ChavesIntegracao", chavesIntegracao);
            }

            if (dataInicio.HasValue)
            {
                command.Parameters.AddWithValue("@DataInicio", dataInicio.Value);
            }

            if (dataFim.HasValue)
            {
                command.Parameters.AddWithValue("@DataFim", dataFim.Value);
            }

            SqlDataAdapter da = new SqlDataAdapter(command);
            DataTable datatable = new DataTable();
            da.Fill(datatable);
            return datatable;
        }

        /// <summary>
        /// Works like ConsultarAssinaturasEnviadas, but the base query comes from
        /// RetonaSqlEnvelopes: one row per envelope and link when IsGestao is true, one row per
        /// document otherwise. status, listProcSemPerm and servicosAssinatura are comma-separated
        /// lists that may hold quoted items, and they become numbered parameters; the dates are
        /// written into the text as literals.
        /// </summary>
        public DataTable ConsultarDocumentosEnviados
            (string chavesIntegracao,
            int? codigoDoEnvelope = null,
            string status = null,
            DateTime? dataInicio = null,
            DateTime? dataFim = null, string servicosAssinatura = null, bool IsGestao = false, string listProcSemPerm = null)
        {
            string valorFull = string.Empty;

            bool isFirst = true;

            // Collects the numbered list parameters from every filter and from the outer wrapper;
            // they are attached to the command together near the end.
            var parametros = new List<SqlParameter>();

            valorFull = this.RetonaSqlEnvelopes(IsGestao);

            // The list checks trim first, so a list of only spaces counts as no filter;
            // servicosAssinatura is not part of this test because it is applied later in an outer
            // query.
            if (!string.IsNullOrEmpty(chavesIntegracao) || codigoDoEnvelope.HasValue || !string.IsNullOrEmpty(status?.Trim()) || dataInicio.HasValue || dataFim.HasValue || !string.IsNullOrEmpty(listProcSemPerm?.Trim()))
            {
                valorFull += " WHERE ";

                if (!string.IsNullOrEmpty(chavesIntegracao))
                {
                    valorFull += " e.NumInt_env = (select Num_int from integracao where Nome_int = @ChavesIntegracao)";
                    isFirst = false;
                }

                if (codigoDoEnvelope.HasValue)
                {
                    if (isFirst)
                    {
                        valorFull += $" e.Num_env = {codigoDoEnvelope} ";
                    }
                    else
                    {
                        valorFull += $"AND e.Num_env = {codigoDoEnvelope} ";
                    }

                    isFirst = false;
                }

                if (dataInicio.HasValue)
                {
                    // Builds a month/day/year literal with no leading zeros and no time part, so
                    // it stands for midnight at the start of that day when compared with
                    // DataCad_env.
                    string dataInicioBr = $"{dataInicio.Value.Month}/{dataInicio.Value.Day}/{dataInicio.Value.Year}";

                    if (isFirst)
                    {
                        valorFull += " e.DataCad_env > '" + dataInicioBr + "' ";
                    }
                    else
                    {
                        valorFull += "AND e.DataCad_env > '" + dataInicioBr + "' ";
                    }

                    isFirst = false;
                }

                if (dataFim.HasValue)
                {
                    // Unlike the start bound, the end bound keeps hour, minute and second, so the
                    // caller decides how much of the final day is included; e.g. a time of
                    // 23:59:59 takes in all of that day except its last second.
                    string dataFimBr = $"{dataFim.Value.Month}/{dataFim.Value.Day}/{dataFim.Value.Year} {dataFim.Value.Hour}:{dataFim.Value.Minute}:{dataFim.Value.Second}";

                    if (isFirst)
                    {
                        valorFull += " e.DataCad_env < '" + dataFimBr + "' ";
                    }
                    else
                    {
                        valorFull += $"AND e.DataCad_env < '" + dataFimBr + "' ";
                    }

                    isFirst = false;
                }

                if (!string.IsNullOrEmpty(status?.Trim()))
                {
                    // Each status item becomes its own parameter; e.g. "1,3" yields @Status0 and
                    // @Status1 and the condition e.Status_env IN (@Status0, @Status1).
                    string statusParametros = AdicionarParametrosLista(parametros, "Status", status);

                    if (isFirst)
                    {
                        valorFull += " e.Status_env  IN (" + statusParametros + ") ";
                    }
                    else
                    {
                        valorFull += " AND e.Status_env  IN (" + statusParametros + ") ";
                    }

                    isFirst = false;
                }

                if (!string.IsNullOrEmpty(listProcSemPerm?.Trim()))
                {
                    // Envelopes whose process type is in the list are excluded, while envelopes
                    // with no process type are kept by the explicit IS NULL test, since NOT IN
                    // never matches a NULL value.
                    string procSemPermParametros = AdicionarParametrosLista(parametros, "ProcSemPerm", listProcSemPerm);

                    if (isFirst)
                    {
                        valorFull += " (e.TipoProcessoVinc_env  NOT IN (" + procSemPermParametros + ") OR e.TipoProcessoVinc_env IS NULL) ";
                    }
                    else
                    {
                        valorFull += " AND (e.TipoProcessoVinc_env  NOT IN (" + procSemPermParametros + ") OR e.TipoProcessoVinc_env IS NULL) ";
                    }

                    isFirst = false;
                }
            }

            // DocumentoDigital is a SELECT alias, which a WHERE at the same level cannot
            // reference, so the whole query is wrapped as a derived table and filtered outside it.
            // The ServicoAssinatura prefix keeps these parameter names apart from the Status and
            // ProcSemPerm ones already in the list.
            if (!string.IsNullOrEmpty(servicosAssinatura?.Trim()))
            {
                valorFull = $@"SELECT * FROM ({valorFull}) As DocumentosEnviados WHERE DocumentosEnviados.DocumentoDigital IN ({AdicionarParametrosLista(parametros, "ServicoAssinatura", servicosAssinatura)})";
            }

            SqlCommand command = new SqlCommand(valorFull, this.UAUConnection as SqlConnection, this.UAUTransaction as SqlTransaction);

            // The integration name is the one filter added through AddWithValue; the list
            // parameters join it in a single AddRange call.
            if (!string.IsNullOrEmpty(chavesIntegracao))
            {
                command.Parameters.AddWithValue("@ChavesIntegracao", chavesIntegracao);
            }

            command.Parameters.AddRange(parametros.ToArray());

            SqlDataAdapter da = new SqlDataAdapter(command);
            DataTable datatable = new DataTable();
            da.Fill(datatable);
            return datatable;
        }

        /// <summary>
        /// Lists envelopes linked to one given process. It uses the management query because that
        /// query's LEFT JOINs define the epvv, epvp and envp aliases these conditions refer to. The
        /// tipoProcesso values follow the CASE in that query: 6 filters the person link, 7 the
        /// payment link, and 2 to 5 the sale link, which all share one table.
        /// </summary>
        public DataTable ConsultarDocumentosEnviadosProcessosVinculados(int tipoProcesso, int empresa, string obra, string codigo)
        {
            string valorFull = this.RetonaSqlEnvelopes(true);

            switch (tipoProcesso)
            {
                case 6: // Para processos de Pessoa
                    valorFull += @"
                WHERE envp.CodPes_envp = @Codigo";
                    break;

                case 7: // Para processos de Pagamento
                    valorFull += $@"
                WHERE epvp.Empresa_epvp = {empresa}
                  AND epvp.Obra_epvp = @Obra
                  AND epvp.Processo_epvp = @Codigo";
                    break;

                case 2: // Para processos de Venda
                case 3: // Para processos de Cessão de Direito
                case 4: // Para processos de Distrato
                case 5: // Para processos de Renegociação
                    valorFull += $@"
                WHERE epvv.Empresa_epvv = {empresa}
                  AND epvv.Obra_epvv = @Obra
                  AND epvv.Venda_epvv = @Codigo";
                    break;

                // Any other tipoProcesso throws ArgumentException before any SQL is sent.
                default:
                    throw new ArgumentException("Tipo de processo inválido.");
            }

            SqlCommand command = new SqlCommand(valorFull, this.UAUConnection as SqlConnection, this.UAUTransaction as SqlTransaction);
            // obra falls back to an empty string. codigo falls back to DBNull, and because
            // equality with NULL is never true the query then returns no rows. For type 6, @Obra
            // is sent but not referenced.
            command.Parameters.AddWithValue("@Obra", obra ?? string.Empty);
            command.Parameters.AddWithValue("@Codigo", (object)codigo ?? DBNull.Value);

            SqlDataAdapter da = new SqlDataAdapter(command);
            DataTable datatable = new DataTable();
            da.Fill(datatable);
            return datatable;
        }

        /// <summary>
        /// Returns people with a non-empty e-mail in any of the listed category codes, plus a phone
        /// of tipo_tel 2 formatted as "ddd fone". Requiring PC.CodCat_cp to be in the list makes
        /// the LEFT JOIN on PesCateg act as an inner join, so people without a category never
        /// appear. GROUP BY folds repeats from several matching categories, but a person with
        /// several such phones still gets one row per phone.
        /// </summary>
        public System.Collections.Generic.IEnumerable<Interfaces.Dto.IPessoasEmailDto> ConsultarPessoasEmailCategoria(string CodCat_cp)
        {
            return this.UAUConnection.Query<PessoasEmailDto>(
                       @"SELECT PS.Cod_pes,PS.Nome_pes,PS.Email_pes,PT.ddd_tel + ' ' + PT.Fone_tel As Fone_tel FROM Pessoas PS LEFT JOIN PesTel PT 
                              ON Ps.cod_pes = pt.pes_tel AND tipo_tel = 2
                         LEFT JOIN PesCateg PC ON PS.cod_pes = PC.CodPes_cp
                         WHERE PS.Email_pes IS NOT NULL AND PS.Email_pes <> '' AND PC.CodCat_cp IN @CodCat_cp " +
                         "GROUP BY PS.Cod_pes,PS.Nome_pes,PS.Email_pes,PT.ddd_tel + ' ' + PT.Fone_tel  ", new { CodCat_cp = SepararLista(CodCat_cp ?? string.Empty) }, transaction: this.UAUTransaction, buffered: true);
        }

        /// <summary>
        /// Same query without the category filter; the phone join is LEFT, so people without a
        /// matching phone still appear, and their Fone_tel is NULL because concatenating with NULL
        /// gives NULL.
        /// </summary>
        public System.Collections.Generic.IEnumerable<Interfaces.Dto.IPessoasEmailDto> ConsultarPessoasEmail()
        {
            return this.UAUConnection.Query<PessoasEmailDto>(
                       @"SELECT PS.Cod_pes,PS.Nome_pes,PS.Email_pes,PT.ddd_tel + ' ' + PT.Fone_tel As Fone_tel FROM Pessoas PS LEFT JOIN PesTel PT 
                              ON Ps.cod_pes = pt.pes_tel AND tipo_tel = 2 WHERE PS.Email_pes IS NOT NULL AND PS.Email_pes <> ''", transaction: this.UAUTransaction, buffered: true);
        }

        /// <summary>
        /// Only categories with AtInat_cger = 0 are read. The LEFT JOIN to PesCateg repeats a
        /// category once per member and GROUP BY folds those back, so categories without members
        /// are still listed once, sorted by description.
        /// </summary>
        public System.Collections.Generic.IEnumerable<Interfaces.Dto.ICategoriaPessoasEmailDto> ConsultarCategoriaPessoasEmail()
        {
            return this.UAUConnection.Query<CategoriaPessoasEmailDto>(
                       @"SELECT codigo_cger,Desc_cger FROM CategoriasdePessoa LEFT JOIN PesCateg ON Codigo_cger = CodCat_cp WHERE AtInat_cger = 0 GROUP BY Codigo_cger, Desc_cger ORDER BY Desc_cger ASC ", transaction: this.UAUTransaction, buffered: true);
        }
        /// <summary>
        /// Signatures of a single document, looked up by the document key.
        /// </summary>
        public System.Collections.Generic.IEnumerable<IEnvelopesAssinaturas> ConsultarAssinaturas(int numEnvd_enva)
        {
            return this.UAUConnection.Query<EnvelopesAssinaturas>(
                        @"SELECT * FROM EnvelopesAssinaturas WHERE NumEnvd_enva = @NumEnvd_enva",
                        new { NumEnvd_enva = numEnvd_enva },
                        this.UAUTransaction, true);
        }

        /// <summary>
        /// Signatures of every document in one envelope, reached through EnvelopesDocs because
        /// signatures point at documents, not at envelopes.
        /// </summary>
        public System.Collections.Generic.IEnumerable<IEnvelopesAssinaturas> ConsultarAssinaturasPorEnvelope(int numEnv_envd)
        {
            return this.UAUConnection.Query<EnvelopesAssinaturas>(
                        @"SELECT EnvelopesAssinaturas.* FROM EnvelopesAssinaturas INNER JOIN EnvelopesDocs
                                  ON EnvelopesDocs.Num_envd = EnvelopesAssinaturas.NumEnvd_enva WHERE NumEnv_envd = @NumEnv_envd",
                        new { NumEnv_envd = numEnv_envd },
                        this.UAUTransaction, true);
        }

        public System.Collections.Generic.IEnumerable<IEnvelopesDocs> ConsultarDocumentos(int numEnv_envd)
        {
            return this.UAUConnection.Query<EnvelopesDocs>(
                       @"SELECT * FROM EnvelopesDocs WHERE NumEnv_envd = @NumEnv_envd", new
                        { NumEnv_envd = numEnv_envd },
                        this.UAUTransaction, true);
        }

        /// <summary>
        /// Finds an envelope by external number within one integration; null when absent.
        /// </summary>
        public IEnvelopes ConsultarEnvelopePorNumeroExterno(int numInt_env, string numExterno_env)
        {
            return this.UAUConnection.Query<Entity.Models.Envelopes>(
                        @"SELECT * FROM Envelopes WHERE NumExterno_env = @NumExterno_env 
                          AND NumInt_env = @NumInt_env",
                        new
                        {
                            NumExterno_env = numExterno_env,
                            NumInt_env = numInt_env
                        }, this.UAUTransaction, true).FirstOrDefault();
        }

        /// <summary>
        /// Same lookup without the integration, so if two integrations reuse an external number the
        /// row returned is whichever SQL Server yields first.
        /// </summary>
        public IEnvelopes ConsultarEnvelopePorNumeroExterno(string numExterno_env)
        {
            return this.UAUConnection.Query<Entity.Models.Envelopes>(
                       @"SELECT * FROM Envelopes WHERE NumExterno_env = @NumExterno_env ",
                       new
                       {
                           NumExterno_env = numExterno_env,

                       }, this.UAUTransaction, true).FirstOrDefault();
        }

        /// <summary>
        /// Returns null when no envelope has that key.
        /// </summary>
        public IEnvelopes ConsultarEnvelopePorNum_env(int num_env)
        {
            return this.UAUConnection.Query<Entity.Models.Envelopes>(
                                      @"SELECT * FROM Envelopes WHERE Num_env = @Num_env ",
                                      new
                                      {
                                          Num_env = num_env,

                                      }, this.UAUTransaction, true).FirstOrDefault();
        }

        /// <summary>
        /// Companies the user is linked to in ObrUsr. ObrUsr can hold several rows per company, so
        /// grouping folds them down to one row per company and per distinct NomeFantasia_emp, which
        /// is grouped though not selected.
        /// </summary>
        public System.Collections.Generic.IEnumerable<Interfaces.Dto.IEmpresasObrUsrDTO> ConsultarEmpresasUsuario(string user)
        {
            string sql = @"SELECT ObrUsr.Emp_uo, Empresas.Desc_emp, Empresas.CGC_emp FROM ObrUsr
                             INNER JOIN Empresas ON
	                               Codigo_emp = Emp_uo
                             WHERE Usr_uo = @User
                             GROUP BY Emp_uo, Desc_emp, Empresas.CGC_emp, Empresas.NomeFantasia_emp ";

            return this.UAUConnection.Query<EmpresasObrUsrDTO>(sql, new { User = user }, this.UAUTransaction, true);
        }

        /// <summary>
        /// Builds, but does not save, a new envelope stamped with the current local time and the
        /// current UAU user as creator. Num_env is not set here, so
        /// GravarEnvelopeAssinaturaDocumentos inserts the envelope as long as the entity's default
        /// key is not positive.
        /// </summary>
        public IEnvelopes EnvelopesCreateNew(int numInt_env, string descricao_env, string numExterno_env, byte status_env, int? tipoProcessoVinc_env = null)
        {
            return new Entity.Models.Envelopes
            {
                DataAlt_env = default,
                DataCad_env = DateTime.Now,
                Descricao_env = descricao_env,
                NumExterno_env = numExterno_env,
                NumInt_env = numInt_env,
                ParametrosExterno_env = null,
                Status_env = status_env,
                UsrAlt_env = null,
                UsrCad_env = UAUInfra.ContextoSeguranca.UsuarioUAU,
                TipoProcessoVinc_env = tipoProcessoVinc_env
            };
        }

        /// <summary>
        /// Returns a base SELECT with no WHERE, so callers either append " WHERE ..." or wrap it.
        /// With IsGestao, envelopes are left-joined to the three link tables and to Pessoas to
        /// build a readable linked-process text; without it, each document is joined to its
        /// envelope.
        /// </summary>
        private string RetonaSqlEnvelopes(bool IsGestao)
        {
            if (IsGestao)
            {
                // The CASE turns TipoProcessoVinc_env into a label, a carriage return and line
                // feed, and the linked keys joined with " | "; unlisted types give ''. Under SQL
                // Server's default setting a NULL part, such as a missing link row, makes the
                // whole label NULL. An envelope with several rows in one link table appears once
                // per row.
                return @"SELECT e.Num_env AS num_envelope,(SELECT Nome_int FROM Integracao WHERE Num_int = e.NumInt_env) AS DocumentoDigital,
                                e.NumExterno_env AS NumExterno_env,e.DataCad_env AS DataDeCad,
                                e.UsrCad_env AS UsrDeCad,e.Descricao_env AS Descricao,
                                CASE e.TipoProcessoVinc_env
                                WHEN 2 THEN 
                                     'Processo de Venda' + CHAR(13) + CHAR(10) +
                                     'Empresa | Obra | Número da venda: ' + 
                                     CAST(epvv.Empresa_epvv AS VARCHAR) + ' | ' + 
                                     epvv.Obra_epvv + ' | ' + 
                                     CAST(epvv.Venda_epvv AS VARCHAR)
                                WHEN 3 THEN 
                         		    'Cessão de Direito' + CHAR(13) + CHAR(10) +
                                     'Empresa | Obra | Número da venda: ' + 
                                     CAST(epvv.Empresa_epvv AS VARCHAR) + ' | ' + 
                                     epvv.Obra_epvv + ' | ' + 
                                     CAST(epvv.Venda_epvv AS VARCHAR)
                                 WHEN 4 THEN 
                         		    'Distrato' + CHAR(13) + CHAR(10) +
                                     'Empresa | Obra | Número da venda: ' + 
                                     CAST(epvv.Empresa_epvv AS VARCHAR) + ' | ' + 
                                     epvv.Obra_epvv + ' | ' + 
                                     CAST(epvv.Venda_epvv AS VARCHAR)
                                 WHEN 5 THEN 
                         	        'Renegociação' + CHAR(13) + CHAR(10) +
                                     'Empresa | Obra | Número da venda: ' + 
                                     CAST(epvv.Empresa_epvv AS VARCHAR) + ' | ' + 
                                     epvv.Obra_epvv + ' | ' + 
                                     CAST(epvv.Venda_epvv AS VARCHAR)
                                 WHEN 6 THEN 
                                     'Cadastro de Pessoa/Fornecedor' + CHAR(13) + CHAR(10) +
                                     'Código | Nome | CPF/CNPJ: ' + 
                                     CAST(p.cod_pes AS VARCHAR) + ' | ' + 
                                     p.nome_pes + ' | ' + 
                                     p.cpf_pes
                                 WHEN 7 THEN 
                                     'Processo de Pagamento' + CHAR(13) + CHAR(10) +
                                     'Empresa | Obra | Número do Processo: ' + 
                                     CAST(epvp.Empresa_epvp AS VARCHAR) + ' | ' + 
                                     epvp.Obra_epvp + ' | ' + 
                                     CAST(epvp.Processo_epvp AS VARCHAR)
                                 ELSE ''
                             END AS [Processo Vinculado],e.Status_env AS StatusDoEnvelope
                         FROM Envelopes AS e LEFT JOIN EnvelopeProcessoVincPgto epvp   ON epvp.NumEnv_epvp = e.Num_env
                                             LEFT JOIN EnvelopeProcessoVincVenda epvv  ON epvv.NumEnv_epvv = e.Num_env 
                                             LEFT JOIN EnvelopeProcessoVincPessoa envp ON envp.NumEnv_envp = e.Num_env 
                                             LEFT JOIN Pessoas p                       ON p.cod_pes = envp.CodPes_envp
                      ";
            }
            else
            {
                // Starting from EnvelopesDocs means envelopes without documents are absent, while
                // the LEFT JOIN keeps documents even if their envelope row is missing.
                // ParametroExterno_envd falls back to the envelope's external number when the
                // document has none.
                return @"Select e.Num_env AS num_envelope, 
                                    (select Nome_int from Integracao where Num_int = e.NumInt_env) AS DocumentoDigital,
                                    e.NumExterno_env AS NumExterno_env,
                                    e.DataCad_env AS DataDeCad,
                                    e.UsrCad_env AS UsrDeCad,
                                    e.Descricao_env AS Descricao,
                                    e.Status_env AS StatusDoEnvelope,
                                    ed.Num_envd AS id_documento,
                                    ed.Nome_envd,
                                    ed.Extensao_envd, 
                                    ed.Ordem_envd, 
                                    case when ed.ParametroExterno_envd IS NULL then e.NumExterno_env else ed.ParametroExterno_envd end ParametroExterno_envd
                               From EnvelopesDocs AS ed
                               Left Join Envelopes As e
                               ON e.Num_env = ED.NumEnv_envd";
            }
        }

        private static string AdicionarParametrosLista(List<SqlParameter> parametros, string prefixo, string lista)
        {
            var nomes = new List<string>();

            foreach (var item in SepararLista(lista))
            {
                var nome = $"@{prefixo}{nomes.Count}";
                parametros.Add(new SqlParameter(nome, item));
                nomes.Add(nome);
            }

            return string.Join(", ", nomes);
        }

        /// <summary>
        /// Splits on commas that lie outside single quotes, trims each item, drops an N before a
        /// quote, removes surrounding quotes and turns doubled quotes into one; e.g. "'A', N'B''C',
        /// 7" yields A, B'C and 7. Empty items, as in "1,,2", are dropped, and an empty string
        /// gives an empty list.
        /// </summary>
        private static List<string> SepararLista(string lista)
        {
            var itens = new List<string>();
            var atual = new StringBuilder();
            bool emAspas = false;

            // The extra comma flushes the last item through the same path as the others; a null
            // list concatenates to just "," and so also gives an empty list.
            foreach (char c in lista + ",")
            {
                if (c == '\'')
                {
                    // A quote flips the state and is still appended, so an item keeps its quotes
                    // until the checks below strip them; a doubled quote flips twice and leaves
                    // the state unchanged.
                    emAspas = !emAspas;
                }

                if (c == ',' && !emAspas)
                {
                    var item = atual.ToString().Trim();
                    atual.Clear();

                    // An N or n just before a quote is dropped, so N'...' literals are handled
                    // like plain quoted ones.
                    if (item.Length >= 2 && (item[0] == 'N' || item[0] == 'n') && item[1] == '\'')
                    {
                        item = item.Substring(1);
                    }

                    // A lone quote has length 1 and is kept as is, while "''" becomes an empty
                    // string that, unlike an empty unquoted item, is added.
                    if (item.Length >= 2 && item[0] == '\'' && item[item.Length - 1] == '\'')
                    {
                        itens.Add(item.Substring(1, item.Length - 2).Replace("''", "'"));
                    }
                    else if (item.Length > 0)
                    {
                        itens.Add(item);
                    }

                    continue;
                }

                atual.Append(c);
            }

            return itens;
        }

        public void AlterarEnvelope(IEnvelopes value)
        {
            // The as cast yields null for any IEnvelopes that is not an Entity.Models.Envelopes,
            // and that null is what reaches Update.
            this.Update(value as Entity.Models.Envelopes);
        }

        public void AlterarAssinaturas(IEnvelopesAssinaturas value)
        {
            // Same pattern for signatures: only Entity.Models.EnvelopesAssinaturas passes through
            // as itself.
            this.Update(value as Entity.Models.EnvelopesAssinaturas);
        }

        public IEnvelopesAssinaturas CreateNewEnvelopesAssinaturas()
        {
            return new Entity.Models.EnvelopesAssinaturas();
        }

        public IEnvelopes CreateNewEnvelopes()
        {
            // Returns an entity with no fields set, unlike EnvelopesCreateNew, which fills the
            // creation data.
            return new Entity.Models.Envelopes();
        }

        /// <summary>
        /// Sales of one company and obra from two sources: Vendas rows with no VendasRecebidas
        /// counterpart whose Status_VRec is 4, and VendasRecebidas rows with Status_VRec 1, 3 or 4.
        /// UNION ALL keeps duplicates, and the company and obra filter is applied after combining.
        /// Status_ven is selected inside but dropped by the outer list.
        /// </summary>
        public IEnumerable<IVendas> ConsultarVendasProcesso(int empresa, string obra)
        {
            string sql = @"SELECT Empresa_ven, Obra_Ven, Num_Ven FROM(
                                SELECT Empresa_ven, Obra_ven, Num_ven, Status_ven
                                FROM Vendas
                                    WHERE NOT EXISTS (SELECT Empresa_vrec, Obra_VRec, Num_VRec 
                                                    FROM VendasRecebidas  
                                                    WHERE  (VendasRecebidas.Status_VRec = 4 ) 
                                                    AND (VendasRecebidas.Empresa_vrec = Vendas.Empresa_ven) 
                                                    AND (VendasRecebidas.Obra_VRec = Vendas.Obra_Ven) 
                                                    AND (VendasRecebidas.Num_VRec = Vendas.Num_Ven)) 
                                UNION ALL 

                                SELECT Empresa_VRec, Obra_VRec, Num_Vrec,Status_VRec
                                FROM VendasRecebidas 
                                WHERE  (VendasRecebidas.Status_VRec IN (1, 3, 4))
		                        ) As Vendas WHERE Vendas.Empresa_ven = @Empresa AND Vendas.Obra_Ven = @Obra";

            return UAUConnection.Query<Entity.Models.Vendas>(sql, new
            {
                Empresa = empresa,
                Obra = obra,
            },UAUTransaction);
        }

        /// <summary>
        /// VendaHist rows with TipoMnt_vhist 8 or 2 for one company and obra; the join on ObrUsr
        /// keeps only rows whose company and obra are linked to usuario.
        /// </summary>
        public IEnumerable<IVendaHist> ConsultarCessaoDireitoProcesso(int empresa, string obra, string usuario)
        {
            string sql = @"SELECT Empresa_vhist, Obra_vhist, NumVend_vhist, Num_vhist 
                                FROM VendaHist  
                                INNER JOIN ObrUsr 
                                    ON Emp_uo = Empresa_vhist 
                                    AND Obr_uo = Obra_vhist 
                                WHERE 
                                    TipoMnt_vhist IN (8,2)  
                                    AND Obra_vhist = @Obra 
                                    AND Empresa_vhist = @Empresa 
                                    AND Usr_uo = @Usuario";

            return UAUConnection.Query<Dto.Models.VendaHist>(sql, new
            {
                Empresa = empresa,
                Obra = obra,
                Usuario = usuario
            },UAUTransaction);
        }

        /// <summary>
        /// VendaDistrato rows for one company and obra, limited through ObrUsr to those linked to
        /// usuario.
        /// </summary>
        public IEnumerable<IVendaDistrato> ConsultarDistratoProcesso(int empresa, string obra, string usuario)
        {
            string sql = @"SELECT Empresa_vdd, Obra_vdd, NumVend_vdd, NumVhist_vdd, Num_vdd 
                                FROM VendaDistrato 
                                INNER JOIN ObrUsr 
                                    ON Emp_uo = Empresa_vdd 
                                    AND Obr_uo = Obra_vdd 
                                WHERE Obra_vdd = @Obra 
                                    AND Empresa_vdd = @Empresa 
                                    AND Usr_uo = @Usuario ";

            return UAUConnection.Query<Entity.Models.VendaDistrato>(sql, new
            {
                Empresa = empresa,
                Obra = obra,
                Usuario = usuario
            }, UAUTransaction);
        }

        /// <summary>
        /// VendaHist rows with TipoMnt_vhist 7, 9, 10, 11 or 12, with the same ObrUsr limit as the
        /// other history queries.
        /// </summary>
        public IEnumerable<IVendaHist> ConsultarRecegociacaoProcesso(int empresa, string obra, string usuario)
        {
            string sql = @"SELECT Empresa_vhist, Obra_vhist, NumVend_vhist, Num_vhist 
                                FROM VendaHist 
                                INNER JOIN ObrUsr 
                                    ON Emp_uo = Empresa_vhist 
                                    AND Obr_uo = Obra_vhist 
                                WHERE TipoMnt_vhist IN (7, 9, 10, 11,12) 
                                    AND Obra_vhist = @Obra 
                                    AND Empresa_vhist = @Empresa 
                                    AND Usr_uo = @Usuario";

            return UAUConnection.Query<Dto.Models.VendaHist>(sql, new
            {
                Empresa = empresa,
                Obra = obra,
                Usuario = usuario
            }, UAUTransaction);
        }

        /// <summary>
        /// Every person, with no filter; Dapper buffers by default, so all rows are loaded into
        /// memory.
        /// </summary>
        public IEnumerable<IPessoas> ConsultarPessoasProcesso()
        {
            string sql = @"SELECT cod_pes, nome_pes, cpf_pes FROM Pessoas";

            return UAUConnection.Query<Entity.Models.Pessoas>(sql, null, UAUTransaction);
        }

        /// <summary>
        /// Payment processes of one company and obra from two sources: Dados_Proc rows that have
        /// installments in Parc_Proc and parameters in DadosProcParam, and ContasPagas rows with
        /// Status_Pag 1 that have parameters. UNION drops duplicate keys across the sources and the
        /// outer GROUP BY again gives one row per key. NOLOCK reads without shared locks, so
        /// uncommitted rows from other sessions may be included.
        /// </summary>
        public IEnumerable<Interfaces.Dto.IDadosProcPagamentoChaveDTO> ConsultarDadosProcPagamentoProcesso(int empresa, string obra, string usuario)
        {
            string sql = @"SELECT Empresa_dproc, Obra_dproc, NumProc_dproc
	                            FROM (  
	                            	SELECT     Dados_Proc.Empresa_proc AS Empresa_dproc, Dados_Proc.Obra_Proc AS Obra_dproc, Dados_Proc.Num_Proc AS NumProc_dproc                       
	                            		FROM Dados_Proc WITH(NOLOCK)              
	                            		INNER JOIN Parc_Proc WITH(NOLOCK) 
	                            			ON Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_proc 
	                            			AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_proc 
	                            			AND Parc_Proc.Num_Proc = Dados_Proc.Num_proc 
	                            		INNER JOIN DadosProcParam WITH(NOLOCK) 
	                            		ON Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar 
	                            		AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar 
	                            		AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar  
	                            		GROUP BY Dados_Proc.Empresa_proc, Dados_Proc.Obra_Proc, Dados_Proc.Num_Proc 
	                            		UNION  
	                            		SELECT ContasPagas.Empresa_pag AS Empresa_dproc, ContasPagas.ObraProc_Pag AS Obra_dproc, ContasPagas.NumProc_Pag AS NumProc_dproc                    
	                            			FROM ContasPagas WITH(NOLOCK) 
	                            			INNER JOIN DadosProcParam WITH(NOLOCK) 
	                            			ON ContasPagas.Empresa_pag = DadosProcParam.Empresa_ProcPar 
	                            			AND ContasPagas.ObraProc_Pag = DadosProcParam.Obra_ProcPar 
	                            			AND ContasPagas.NumProc_Pag = DadosProcParam.NumProc_ProcPar 
	                            			WHERE (ContasPagas.Status_Pag = 1) 
	                            			GROUP BY ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag) AS Processos WHERE Processos.Empresa_dproc = @Empresa AND Processos.Obra_dproc = @Obra GROUP BY Empresa_dproc, Obra_dproc, NumProc_dproc ";

            return UAUConnection.Query<Dto.Models.DadosProcPagamentoChaveDTO>(sql, new
            {
                Empresa = empresa,
                Obra = obra,
            }, UAUTransaction);
        }

        /// <summary>
        /// Reads every advanced option or, when processosSemPerm lists processes, only those whose
        /// Processo_ioa is not in the list; the list is split by SepararLista and Dapper expands it
        /// into the NOT IN.
        /// </summary>
        public IEnumerable<IIntegracaoOpcoesAvancadas> ConsultarProcessosConfigurados(string processosSemPerm)
        {
            string sql = @"SELECT * FROM IntegracaoOpcoesAvancadas ";

            object parametros = null;

            if (!string.IsNullOrEmpty(processosSemPerm?.Trim()))
            {
                sql = sql + "WHERE Processo_ioa NOT IN @ProcessosSemPerm";
                parametros = new { ProcessosSemPerm = SepararLista(processosSemPerm) };
            }

            var response = UAUConnection.Query<Entity.Models.IntegracaoOpcoesAvancadas>(sql, parametros, this.UAUTransaction);

            // An empty array stands in for a null result, so callers can enumerate the return
            // value without a null check.
            if (response != null)
            {
                return response;
            }

            return new IIntegracaoOpcoesAvancadas[] { };
        }
    }
}
