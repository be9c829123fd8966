/*
 * Builds parameterized T-SQL UPDATE and INSERT scripts from a per-instance list of mappings that
 * pair target table columns with keys of an HCM result dictionary, and runs them through
 * IIntegracaoWebserviceHCMService inside a SQL unit of work. Callers register mappings with Map,
 * optionally one join with AddJoin and extra per-table filters with AddAnd, then call an Execute
 * method. GetUpdate and GetInsert group the mappings by table and emit one statement per table, or
 * per indexed row in list mode, all wrapped in a TRY/CATCH that re-raises the error. Result values
 * are not written into the SQL: each column becomes an @parameter named after its HCM key.
 * ExecuteInclusãoPorImportacao instead hands the Pessoas mappings to an import proxy, and the
 * methods that open their own unit of work, like the import method, clear mappings and conditions
 * after running.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.TeldeLin.HCM.Proxy;

namespace Talledex.UAU.TeldeLin.HCM.DicionarioDePara
{
    public class DeHcmParaUau
    {
        private const string VIRGULA = ", ";
        private const string ABRE_PARENTES = "(";
        private const string FECHA_PARENTES = ")";
        private const string ARROBA = "@";
        private const string COMPARA = " = ";
        private const string QUEBRA_LINHA = "\n";
        private const string IDENT = "\t";
        private const string UPDATE_TEMPLATE = "UPDATE {0} SET ";
        /// <summary>
        /// Placeholders: {0} table, {1} column list, {2} VALUES tuples, {3} and {4} optional text
        /// around VALUES, which list mode fills to wrap the tuples in a derived table filtered by
        /// NOT EXISTS.
        /// </summary>
        private const string INSERT_TEMPLATE = "INSERT INTO {0} ({1}\n){3} VALUES {2}{4};\n\n";
        /// <summary>
        /// With a newline and a tab as {1} and {2} this renders as FROM table, LEFT JOIN keyTable
        /// ON keyTable.keyColumn = table.foreignKeyColumn, the T-SQL UPDATE ... FROM form.
        /// </summary>
        private const string FROM_TEMPLATE = " FROM {0} {1}{2} LEFT JOIN {3} ON {1}{2}{2} {3}.{4} = {0}.{5}";
        /// <summary>
        /// {1} is the target column name and {2} the HCM search key, so the search parameter never
        /// gets a list-mode row suffix.
        /// </summary>
        private const string CONDITION_TEMPLATE = "{0}WHERE {1} = @{2}";

        /// <summary>
        /// HCM result key that identifies the record; its mapping, if any, supplies the WHERE
        /// column of each UPDATE, and in list mode its single value is shared by every row.
        /// </summary>
        private readonly string _colunaBusca;
        /// <summary>
        /// Set by AddJoin; only one join is held and it applies to the UPDATE of every mapped
        /// table. LimpaConfiguracoes resets neither this flag nor the three join fields below.
        /// </summary>
        private bool PrecisaJoin;
        private string _tabelaChave;
        private string _colunaChave;
        private string _colunaFK;
        /// <summary>
        /// Extra WHERE fragments tagged with a table name, appended only to UPDATEs of that table;
        /// GetInsert does not use them.
        /// </summary>
        List<(string tabela, string where)> condicoes;

        //Mapa de para de Entidades do HCM
        private readonly List<(string tabela, string coluna, string colunaHCM, bool isAutoIncrement, string tipoValor, bool campoChave)> _camposPessoa = new List<(string tabela, string coluna, string colunaHCM, bool isAutoIncrement, string tipoValor, bool campoChave)>();

        /// <summary>
        /// When no mapping has colBusca as its colunaHCM, colBusca itself is used as the WHERE
        /// column name.
        /// </summary>
        public DeHcmParaUau(string colBusca)
        {
            this._colunaBusca = colBusca;
            condicoes = new List<(string tabela, string where)>();
        }

        /// <summary>
        /// Duplicate mappings are kept. tipoValor "DATE" or "DATETIME" wraps the parameter in
        /// CONVERT, and any other value passes it as is. Auto-increment columns are left out of
        /// both statements. campoChave columns are added to the UPDATE WHERE and, in list mode,
        /// drive the row count.
        /// </summary>
        public void Map(string tabela, string coluna, string colunaHCM, bool isAutoIncrement = false, string tipoValor = "", bool campoChave = false)
        {
            _camposPessoa.Add((tabela, coluna, colunaHCM, isAutoIncrement, tipoValor, campoChave));
        }


        /// <summary>
        /// A later call overwrites the earlier join.
        /// </summary>
        public void AddJoin(string tabela, string colunaChave, string colunaEstrangeira)
        {
            PrecisaJoin = true;
            this._tabelaChave = tabela;
            this._colunaChave = colunaChave;
            this._colunaFK = colunaEstrangeira;
        }

        /// <summary>
        /// Parts are joined without spaces, so AddAnd("Pessoas", "ativo", " = ", "1") yields "AND
        /// ativo = 1"; valor goes into the SQL as literal text, not as a parameter.
        /// </summary>
        public void AddAnd(string tabela, string coluna, string operador, string valor)
        {
            condicoes.Add((tabela, $"AND {coluna}{operador}{valor}"));
        }

        /// <summary>
        /// Returns the proxy's result; the mappings are reduced to (tabela, coluna, colunaHCM)
        /// triples and passed along with a lookup function the proxy can call per target column.
        /// </summary>
        public string ExecuteInclusãoPorImportacao(string usuarioImportacao, IDictionary<string, string> itensResultado)
        {
            var importacao = FabricaServicos.CriarInstanciaObjeto<IImportacaoPessoasProxy>();

            //Função que irá extrair do dicionario de resultado, os campos que devem ser obtidos conforme o Push do HCM
            Func<string, List<(string tabela, string coluna, string colunaHCM)>, IDictionary<string, string>, string> funcaoRecuperadora = (colDest, listaItensMapeados, ressItens) =>
            {
                // Given a target column name, finds the first Pessoas mapping for it and returns
                // the result value stored under that mapping's HCM key; any miss yields an empty
                // string rather than null.
                if (listaItensMapeados.Exists(x => x.tabela == "Pessoas" && x.coluna == colDest))
                {
                    var colPessoaHCM = listaItensMapeados.First(x => x.tabela == "Pessoas" && x.coluna == colDest).colunaHCM;
                    if (ressItens.ContainsKey(colPessoaHCM))
                        return ressItens[colPessoaHCM];

                }
                return string.Empty;
            };

            var retorno = importacao.ImportePessoaDoHcm(usuarioImportacao, funcaoRecuperadora, _camposPessoa.Select(x => (x.tabela, x.coluna, x.colunaHCM)).ToList(), itensResultado);
            // Reached only if the proxy returns; if it throws, the configuration stays.
            LimpaConfiguracoes();
            return retorno;
        }

        public void ExecutarScriptAlteracao(IDictionary<string, string> itensResultado, bool isList = false)
        {
            // Nothing runs and nothing is cleared when there is no data or no mapping.
            if (itensResultado == null || !itensResultado.Any() || !_camposPessoa.Any())
                return;

            var _script = GetUpdate(itensResultado, isList);

            // Substring match against the script text: a key is passed if it appears anywhere in
            // it, so a key that is a prefix of another parameter name is passed too, and keys not
            // mentioned are not sent.
            var parametros = itensResultado.Where(x => _script.Contains(x.Key));
            // The script runs in its own unit of work; an exception from ExecuteScriptSincronismo
            // skips both Commit and LimpaConfiguracoes.
            using (IUauSqlUnitOfWork udt = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var servico = udt.NewService<IIntegracaoWebserviceHCMService>();
                udt.Begin();
                servico.ExecuteScriptSincronismo(_script, parametros);
                udt.Commit();
            }

            LimpaConfiguracoes();
        }

        /// <summary>
        /// Runs on the caller's unit of work, calling Begin and Commit on it. It always builds a
        /// non-list UPDATE and leaves the mappings in place.
        /// </summary>
        public void ExecutarScriptAlteracao(IDictionary<string, string> itensResultado, IUauSqlUnitOfWork udt)
        {
            if (itensResultado == null || !itensResultado.Any() || _camposPessoa.Count == 0)
                return;

            var _script = GetUpdate(itensResultado);

            var parametros = itensResultado.Where(x => _script.Contains(x.Key));
            var servico = udt.NewService<IIntegracaoWebserviceHCMService>();
            udt.Begin();
            servico.ExecuteScriptSincronismo(_script, parametros);
            udt.Commit();
        }

        public void ExecutarScriptInsert(IDictionary<string, string> itensResultado, bool isList = false)
        {
            if (itensResultado == null || !itensResultado.Any() || !_camposPessoa.Any())
                return;

            var _script = GetInsert(itensResultado, isList);

            var parametros = itensResultado.Where(x => _script.Contains(x.Key));

            using (IUauSqlUnitOfWork udt = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var servico = udt.NewService<IIntegracaoWebserviceHCMService>();
                udt.Begin();
                servico.ExecuteScriptSincronismo(_script, parametros);
                udt.Commit();
            }

            LimpaConfiguracoes();
        }

        /// <summary>
        /// Uses the caller's unit of work without calling Begin or Commit on it, and leaves the
        /// mappings in place.
        /// </summary>
        public void ExecutarScriptInsert(IDictionary<string, string> itensResultado, IUauSqlUnitOfWork udt, bool isList = false)
        {
            if (itensResultado == null || !itensResultado.Any() || !_camposPessoa.Any())
                return;

            var _script = GetInsert(itensResultado, isList);

            var parametros = itensResultado.Where(x => _script.Contains(x.Key));
            var servico = udt.NewService<IIntegracaoWebserviceHCMService>();
            servico.ExecuteScriptSincronismo(_script, parametros);
        }

        /// <summary>
        /// Returns an empty string when no UPDATE is built; otherwise returns the statements inside
        /// TRY/CATCH.
        /// </summary>
        public string GetUpdate(IDictionary<string, string> itensResultado, bool isList = false)
        {
            StringBuilder insert = new StringBuilder();
            if (itensResultado.Any())
            {
                // LINQ GroupBy keeps first-seen order, so tables are updated in the order their
                // first mapping was added.
                var agrupaTabelas = _camposPessoa.GroupBy(x => x.tabela);

                foreach (var item in agrupaTabelas)
                {
                    // Falls back to the search key itself when this table has no mapping for it.
                    string busca = _colunaBusca;
                    int totalItens = 1;

                    if (isList)
                    {
                        // List mode requires a campoChave mapping in every table group, since
                        // First throws otherwise. The row count is the number of keys starting
                        // with its HCM name plus "_", so "mat_0" and "mat_1" give two UPDATEs
                        // using suffixes _0 and _1.
                        var primeiroCampo = item.First(x => x.campoChave).colunaHCM;
                        totalItens = itensResultado.Keys.Count(x => x.StartsWith(primeiroCampo + "_"));
                    }

                    for (int i = 0; i < totalItens; i++)
                    {
                        // Remembered so that an UPDATE with no SET items can be cut back out.
                        int inicioUpdate = insert.Length;
                        insert.AppendFormat(QUEBRA_LINHA + UPDATE_TEMPLATE, item.Key.ToString());
                        int inicioSet = insert.Length;

                        // The search column passes this filter even when absent from the
                        // dictionary, but it is never SET; it only supplies the WHERE column name.
                        foreach (var coluna in item.Where(coluna => (itensResultado.ContainsKey(coluna.colunaHCM + (isList ? $"_{i}" : string.Empty)) || coluna.colunaHCM == _colunaBusca) && !coluna.isAutoIncrement))
                        {
                            if (_colunaBusca == coluna.colunaHCM)
                            {
                                busca = coluna.coluna;
                            }
                            else
                            {
                                // CONVERT style 103 reads dd/mm/yyyy text and style 120 reads
                                // yyyy-mm-dd hh:mi:ss.
                                switch (coluna.tipoValor)
                                {
                                    case "DATE":
                                        insert.Append($"{QUEBRA_LINHA}{IDENT}{coluna.coluna}{COMPARA}CONVERT(DATETIME,{ARROBA}{coluna.colunaHCM}{(isList ? $"_{i}" : string.Empty)},103){VIRGULA}");
                                        break;
                                    case "DATETIME":
                                        insert.Append($"{QUEBRA_LINHA}{IDENT}{coluna.coluna}{COMPARA}CONVERT(DATETIME,{ARROBA}{coluna.colunaHCM}{(isList ? $"_{i}" : string.Empty)},120){VIRGULA}");
                                        break;
                                    default:
                                        insert.Append($"{QUEBRA_LINHA}{IDENT}{coluna.coluna}{COMPARA}{ARROBA}{coluna.colunaHCM}{(isList ? $"_{i}" : string.Empty)}{VIRGULA}");
                                        break;
                                }
                            }
                        }

                        // Drops the trailing ", " left by the last SET item. If no column
                        // is set, the UPDATE for this row is dropped.
                        if (insert.Length == inicioSet)
                        {
                            insert.Length = inicioUpdate;
                            continue;
                        }
                        insert.Remove(insert.Length - 2, 2);

                        if (PrecisaJoin)
                            insert.AppendFormat(FROM_TEMPLATE, item.Key, QUEBRA_LINHA, IDENT, _tabelaChave, _colunaChave, _colunaFK);

                        // Example: search key "cpf" mapped to column CPF gives "WHERE CPF = @cpf",
                        // followed by one "AND column = @key" line per campoChave mapping,
                        // suffixed with _i in list mode.
                        insert.AppendFormat(CONDITION_TEMPLATE, QUEBRA_LINHA, busca, _colunaBusca);
                        foreach (var coluna in item.Where(x => x.campoChave))
                            insert.Append($"{QUEBRA_LINHA}{IDENT}AND {coluna.coluna}{COMPARA}{ARROBA}{coluna.colunaHCM}{(isList ? $"_{i}" : string.Empty)}");

                        foreach (var condicao in condicoes)
                        {
                            if (condicao.tabela == item.Key)
                            {
                                insert.Append($"{QUEBRA_LINHA}{condicao.where}");
                            }
                        }

                        insert.Append(";\n");
                    }

                }
            }

            // No UPDATE was built; an empty TRY block is not valid T-SQL, so no script is returned.
            if (insert.Length == 0)
                return string.Empty;

            // The CATCH block re-raises the captured message, severity and state, so a failure
            // inside any statement reaches the executing caller as an error.
            return $@"BEGIN TRY
{insert.ToString()}
END TRY
BEGIN CATCH
	DECLARE @ErrorMessage NVARCHAR(4000);
	DECLARE @ErrorSeverity INT;
	DECLARE @ErrorState INT;

	SELECT
	@ErrorMessage = ERROR_MESSAGE(),@ErrorSeverity = ERROR_SEVERITY(),@ErrorState = ERROR_STATE();

	RAISERROR(@ErrorMessage, @ErrorSeverity, @ErrorState);
END CATCH";
        }

        /// <summary>
        /// Emits one INSERT per table that has at least one kept column. In list mode, rows pass
        /// through a derived table and are inserted only where no existing row matches on the key
        /// and search columns.
        /// </summary>
        public string GetInsert(IDictionary<string, string> itensResultado, bool isList)
        {
            StringBuilder insert = new StringBuilder();

            if (itensResultado.Any())
            {
                var agrupaTabelas = _camposPessoa.GroupBy(x => x.tabela);

                foreach (var item in agrupaTabelas)
                {
                    var columns = new StringBuilder();
                    var joinValid = new StringBuilder();
                    var posicoes = 0;

                    // In list mode a column is kept if any key has its prefix plus "_", or if it is
                    // the search column and the search key is present.
                    var colunas = item.Where(coluna => (!isList && itensResultado.ContainsKey(coluna.colunaHCM) || (isList && (itensResultado.Keys.Any(x => x.StartsWith(coluna.colunaHCM + "_")) || (coluna.colunaHCM == _colunaBusca && itensResultado.ContainsKey(_colunaBusca))))) && !coluna.isAutoIncrement).Select(coluna => coluna);

                    // posicoes counts distinct column names and fixes how many values close each
                    // VALUES tuple.
                    foreach (var item2 in colunas.Select(x => x.coluna).Distinct())
                    {
                        if (columns.ToString().Contains($"{IDENT}{item2}{VIRGULA}"))
                            break;

                        columns.Append($"{QUEBRA_LINHA}{IDENT}{item2}{VIRGULA}");
                        posicoes++;
                    }

                    // Builds the NOT EXISTS correlation from key and search columns; only list
                    // mode uses it.
                    foreach (var item3 in colunas.Where(x => x.campoChave || x.colunaHCM == _colunaBusca).Select(x => x.coluna).Distinct())
                    {
                        if (joinValid.Length == 0)
                        {
                            joinValid.Append($"{QUEBRA_LINHA}{IDENT} WHERE {item.Key}.{item3}  =  LISTA_INSERT.{item3}");
                        }
                        else
                        {
                            joinValid.Append($"{QUEBRA_LINHA}{IDENT}\t AND {item.Key}.{item3}  =  LISTA_INSERT.{item3}");
                        }
                    }

                    // A table with no column present in the data gets no INSERT.
                    if (posicoes == 0)
                        continue;

                    // Drops the trailing ", " from the column list.
                    columns.Remove(columns.Length - 2, 2);



                    // valores
                    int j = 0;
                    // Example: keys "mat_0" and "mat_2" give a highest suffix of 2, so lastIndex
                    // is 3 and tuples for rows 0 to 2 are written. The text after the last '_'
                    // must parse as an integer, and a campoChave mapping must be among the kept
                    // columns.
                    var lastIndex = 1;
                    if (isList)
                        lastIndex = itensResultado.Keys.Where(x => x.StartsWith(colunas.First(y => y.campoChave).colunaHCM + "_")).Select(x => Convert.ToInt32(x.Split('_').Last())).Max() + 1;

                    var values = new StringBuilder();
                    // i advances only when a tuple is completed, that is, after posicoes values
                    // have been written.
                    for (int i = 0; i < lastIndex;)
                    {
                        foreach (var valor in colunas)
                        {
                            // Prefix match: a column contributes a value when any key begins with
                            // its HCM name.
                            if (itensResultado.Keys.Any(x => x.StartsWith(valor.colunaHCM)))
                            {
                                // j equal to 0 or to posicoes means a new tuple starts, so the
                                // counter resets and "(" opens it.
                                if (j == 0 || j == posicoes)
                                {
                                    j = 0;
                                    values.Append($"(\n{IDENT}");
                                }

                                switch (valor.tipoValor)
                                {
                                    case "DATE":
                                        values.Append($"CONVERT(DATETIME,{ARROBA}{valor.colunaHCM}{(isList && valor.colunaHCM != _colunaBusca ? "_" + i.ToString() : string.Empty)},103)");
                                        break;
                                    case "DATETIME":
                                        values.Append($"CONVERT(DATETIME,{ARROBA}{valor.colunaHCM}{(isList && valor.colunaHCM != _colunaBusca ? "_" + i.ToString() : string.Empty)},120)");
                                        break;
                                    default:
                                        // In list mode every column except the search column gets
                                        // the row suffix, so all rows share the one search value.
                                        values.Append($"{ARROBA}{valor.colunaHCM}{(isList && valor.colunaHCM != _colunaBusca ? "_" + i.ToString() : string.Empty)}");
                                        break;
                                }

                                j++;
                                if (j == posicoes)
                                {
                                    values.Append($"{QUEBRA_LINHA}{IDENT}), ");
                                    i++;
                                }
                                else
                                    values.Append($", {QUEBRA_LINHA}{IDENT}");
                            }
                        }
                    }

                    // Removes the ", " after the last tuple's ")".
                    values.Remove(values.Length - 2, 2);

                    // Then removes the tab before that ")", which leaves "\n)".
                    values.Remove(values.Length - 2, 1);

                    // List mode renders as INSERT INTO T (cols) SELECT * FROM (VALUES ...) AS
                    // LISTA_INSERT(cols) WHERE NOT EXISTS (SELECT 1 FROM T WHERE T.key =
                    // LISTA_INSERT.key ...).
                    if (isList)
                        insert.AppendFormat(INSERT_TEMPLATE, item.Key, columns, values, "\r\nSELECT * FROM (", $") AS LISTA_INSERT({columns}) WHERE NOT EXISTS (\r\n\t\tSELECT 1 \r\n\t\tFROM {item.Key} {joinValid})");
                    else
                        insert.AppendFormat(INSERT_TEMPLATE, item.Key, columns, values, string.Empty, string.Empty);

                }
            }

            // No INSERT was built; an empty TRY block is not valid T-SQL, so no script is returned.
            if (insert.Length == 0)
                return string.Empty;

            return $@"BEGIN TRY
{insert.ToString()}
END TRY
BEGIN CATCH
	DECLARE @ErrorMessage NVARCHAR(4000);
	DECLARE @ErrorSeverity INT;
	DECLARE @ErrorState INT;

	SELECT
	@ErrorMessage = ERROR_MESSAGE(),@ErrorSeverity = ERROR_SEVERITY(),@ErrorState = ERROR_STATE();

	RAISERROR(@ErrorMessage, @ErrorSeverity, @ErrorState);
END CATCH";
        }

        /// <summary>
        /// Clears mappings and AND conditions only; the search key and the join settings persist on
        /// the instance.
        /// </summary>
        private void LimpaConfiguracoes()
        {
            condicoes.Clear();
            _camposPessoa.Clear();
        }
    }
}
