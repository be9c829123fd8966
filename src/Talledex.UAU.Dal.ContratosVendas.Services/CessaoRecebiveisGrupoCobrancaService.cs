/*
 * Reads and writes the SQL Server tables CessaoRecebiveisGrupoCobranca and
 * CessaoRecebiveisGrupoCobrancaObra, and runs lookup and existence checks against related tables
 * such as TerminaisPgto, ParametroCobranca, VendaCarteira and ObrUsr. Every command goes through
 * UAUConnection under the UAUTransaction supplied to the constructor, so all of it commits or
 * rolls back with the caller's transaction. Inserir and Atualizar both call GravaCobrancaObra,
 * which makes the stored child rows match the entity's Grupos list. Most filtered queries build
 * their WHERE clauses through GetParam, which appends SQL text and fills a DynamicParameters
 * object in one step.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Extensoes;

namespace Talledex.UAU.Dal.ContratosVendas.Services.SqlServer
{
    /// <summary>
    /// Provê os métodos de manipulação das informações contidas na tabela <c>CessaoRecebiveisGrupoCobranca</c> para SQL Server.
    /// </summary>
    [SqlServerName]
    public class CessaoRecebiveisGrupoCobrancaService : UauSqlServiceBase, Talledex.UAU.Dal.Contracts.Services.ICessaoRecebiveisGrupoCobrancaService
    {
        #region Query strings

        /// <summary>
        /// Base SELECT for the parent table; it ends in whitespace so a clause from GetParam can be
        /// appended directly.
        /// </summary>
        private string BaseQuery = @"SELECT
	Id_crgc,
	Descricao_crgc,
	Comprador_crgc,
	UsrCad_crgc,
	DataCad_crgc,
	Ativo_crgc,
	Anexos_crgc
FROM CessaoRecebiveisGrupoCobranca crgc
	";

        #endregion Query strings

        /// <summary>
        /// The transaction is handed to the base class and reused as UAUTransaction by every query
        /// below.
        /// </summary>
        public CessaoRecebiveisGrupoCobrancaService(IDbTransaction transaction) : base(transaction)
        {
        }

        #region Métodos

        /// <summary>
        /// Obtém uma entidade do tipo <c>ICessaoRecebiveisGrupoCobranca</c>.
        /// </summary>
        /// <returns><c>ICessaoRecebiveisGrupoCobranca</c></returns>
        public ICessaoRecebiveisGrupoCobranca ObtemEntidade() => new CessaoRecebiveisGrupoCobranca();
        /// <summary>
        /// Returns a blank child entity for callers that build Grupos items.
        /// </summary>
        public ICessaoRecebiveisGrupoCobrancaObra ObtemEntidadeGrupo() => new CessaoRecebiveisGrupoCobrancaObra();

        /// <summary>
        /// Obtém uma entidade a partir do código informado.
        /// </summary>
        /// <param name="value"><c>struct</c></param>
        /// <returns><c>ICessaoRecebiveisGrupoCobranca</c></returns>
        public ICessaoRecebiveisGrupoCobranca ObtemPorCodigo(int value)
        {
            // GetParam adds the Id_crgc value here and returns " WHERE Id_crgc = @Id_crgc".
            var parameters = new DynamicParameters();

            var sql = BaseQuery + GetParam(ref parameters, "WHERE", "Id_crgc", value);

            // Dapper's QueryFirst throws when no row matches, so an unknown code raises an
            // exception instead of returning null.
            return UAUConnection.QueryFirst<Dal.Entity.Models.CessaoRecebiveisGrupoCobranca>(sql, parameters, UAUTransaction);
        }

        public IEnumerable<ITerminaisPgtoDto> ObtemTerminalPagamento(int empresa, string obra)
        {
            // Fixed filter value: only terminals whose AtInat_ter equals 0 are returned.
            var tipoObra = 0;
            var parameters = new DynamicParameters();

            var sql = @"select * from TerminaisPgto
                            inner join Estabelecimentos
                            on TerminaisPgto.NumEst_ter = Estabelecimentos.Num_est
                            inner join EstabelecimentosObras
                            on Estabelecimentos.Num_est = EstabelecimentosObras.NumEst_esob";

            // The three GetParam calls must run in this order because only the first supplies
            // WHERE and the others supply AND.
            sql += GetParam(ref parameters, "WHERE", "Empresa_esob", empresa);
            sql += GetParam(ref parameters, "AND", "Obra_esob", obra);
            sql += GetParam(ref parameters, "AND", "AtInat_ter", tipoObra);

            // Dapper splits each row of the three-table join at Num_est and NumEst_esob, so the
            // column order produced by select * decides which columns reach each object.
            return UAUConnection.Query<TerminaisPgto, Estabelecimentos, EstabelecimentosObras, TerminaisPgtoDto>(sql, map: (term, estab, estabObr) =>
            {
                // Each row yields a new DTO, so a terminal linked to several establishment-work
                // rows appears once per row.
                var termPdto = new TerminaisPgtoDto(term);
                termPdto.Estabelecimento = new EstabelecimentoDto(estab);
                termPdto.Estabelecimento.EstabelecimentosObras = estabObr;

                return termPdto;
            }, parameters, transaction: UAUTransaction, splitOn: "Num_est, NumEst_esob");
        }

        /// <summary>
        /// Obtém todas as entidades.
        /// </summary>
        /// <returns><c>IEnumerable<ICessaoRecebiveisGrupoCobranca></c></returns>
        public IEnumerable<ICessaoRecebiveisGrupoCobranca> Listar()
        {
            // Because of the inner join, a group whose Comprador_crgc has no matching Pessoas row
            // is left out of the list.
            var sql = "select * from CessaoRecebiveisGrupoCobranca crgc INNER JOIN Pessoas p ON crgc.Comprador_crgc = p.Cod_pes";

            // The split at Cod_pes puts every column from that point onward into the Pessoas
            // object, which is attached as PessoaComprador.
            return UAUConnection.Query<CessaoRecebiveisGrupoCobranca, Pessoas, CessaoRecebiveisGrupoCobranca>(sql, (crgc, pessoa) =>
            {
                if (pessoa != null)
                {
                    crgc.PessoaComprador = pessoa;

                }
                return crgc;
            }, transaction: UAUTransaction, splitOn: "Cod_pes");
        }

        public IEnumerable<ICessaoRecebiveisGrupoCobranca> ListarPorComprador(int comprador)
        {
            // Same join and mapping as Listar, restricted to one buyer through the @Comprador
            // parameter.
            var sql = "SELECT * FROM CessaoRecebiveisGrupoCobranca crgc INNER JOIN Pessoas p ON crgc.Comprador_crgc = p.Cod_pes WHERE crgc.Comprador_crgc = @Comprador";

            return UAUConnection.Query<CessaoRecebiveisGrupoCobranca, Pessoas, CessaoRecebiveisGrupoCobranca>(sql, (crgc, pessoa) =>
            {
                if (pessoa != null)
                {
                    crgc.PessoaComprador = pessoa;

                }
                return crgc;
            }, new { Comprador = comprador }, transaction: UAUTransaction, splitOn: "Cod_pes");
        }

        /// <summary>
        /// Exclui uma entidade do tipo <c>ICessaoRecebiveisGrupoCobranca</c>.<br/>
        /// </summary>
        /// <param name="value"><c>ICessaoRecebiveisGrupoCobranca</c></param>
        /// <returns>Indica se a execução foi realizada.</returns>
        public bool Excluir(ICessaoRecebiveisGrupoCobranca value)
        {
            // Child rows are deleted first so that no CessaoRecebiveisGrupoCobrancaObra row is
            // left referring to the removed group id.
            UAUConnection.Execute("DELETE FROM CessaoRecebiveisGrupoCobrancaobra where idcrgc_crgco = @idcrgc", new { idcrgc = value.Id_crgc }, UAUTransaction);

            // Returns true only when exactly one parent row was deleted, and the number of child
            // rows removed has no effect on the result.
            return UAUConnection.Execute("DELETE FROM CessaoRecebiveisGrupoCobranca where id_crgc = @idcrgc", new { idcrgc = value.Id_crgc }, UAUTransaction) == 1;
        }

        /// <summary>
        /// Atualiza uma entidade do tipo <c>ICessaoRecebiveisGrupoCobranca</c>.<br/>
        /// </summary>
        /// <param name="value"><c>ICessaoRecebiveisGrupoCobranca</c></param>
        /// <returns>Indica se a execução foi realizada.</returns>
        public bool Atualizar(ICessaoRecebiveisGrupoCobranca value)
        {
            DynamicParameters parameters = null;
            // The children are synchronised before the parent UPDATE, inside the same transaction.
            GravaCobrancaObra(value, parameters);
            var sql = @"UPDATE CessaoRecebiveisGrupoCobranca SET 
	Descricao_crgc = @Descricao_crgc,
	Comprador_crgc = @Comprador_crgc,
	UsrCad_crgc = @UsrCad_crgc,
	DataCad_crgc = @DataCad_crgc,
	Ativo_crgc = @Ativo_crgc
WHERE Id_crgc = @Id_crgc";
            // Dapper reads the @ names from the entity's properties, and Anexos_crgc is not part
            // of the SET list, so it keeps its stored value.
            return UAUConnection.Execute(sql, value, UAUTransaction) == 1;
        }

        public IEnumerable<ICessaoRecebiveisGrupoCobrancaObra> BuscaObrasCadastradas(int IdCrgc_crgco)
        {
            // Returns every child row of the group without joins, and GravaCobrancaObra uses it to
            // learn which ids already exist.
            var dados = UAUConnection.Query<CessaoRecebiveisGrupoCobrancaObra>(@"SELECT * 
                         FROM CessaoRecebiveisGrupoCobrancaObra 
                         WHERE IdCrgc_crgco = @IdCrgc_crgco", new { IdCrgc_crgco }, UAUTransaction);

            return dados;
        }

        /// <summary>
        /// Grava os dados da tabela CessaoRecebiveisGrupoCobrancaObra.
        /// </summary>
        /// <param name="value"></param>
        /// <param name="parameters"></param>
        private void GravaCobrancaObra(ICessaoRecebiveisGrupoCobranca value, DynamicParameters parameters)
        {
            // A null Grupos is treated as an empty list, so every existing child row of the group
            // ends up deleted.
            var grupos = value.Grupos?.ToList() ?? Enumerable.Empty<ICessaoRecebiveisGrupoCobrancaObra>().ToList();

            // Ids already stored for this group, ignoring any that are not positive.
            var idsExistentes = new HashSet<int>(
                BuscaObrasCadastradas(value.Id_crgc)
                    .ToList()
                    .Select(rb => rb.Id_crgco)
                    .Where(id => id > 0)
            );

            // Only positive ids count as sent, so new items with id 0 never protect a stored row
            // from deletion.
            var idsEnviados = new HashSet<int>(
                grupos
                    .Where(g => g.Id_crgco > 0)
                    .Select(g => g.Id_crgco)
            );

            // Example: stored {5, 7, 9} and sent {7, 9} plus one item with id 0 gives idsExcluir
            // {5}, one insert and updates of 7 and 9.
            var idsExcluir = idsExistentes.Except(idsEnviados).ToList();

            if (idsExcluir.Count > 0)
            {
                var sqlDelete = @"DELETE FROM CessaoRecebiveisGrupoCobrancaObra WHERE Id_crgco IN @ids";
                // Dapper expands the list parameter @ids into one SQL parameter per element.
                UAUConnection.Execute(sqlDelete, new { ids = idsExcluir }, UAUTransaction);
            }

            // Cast throws InvalidCastException if an item implements the interface through a class
            // other than CessaoRecebiveisGrupoCobrancaObra, and items with a negative id are
            // neither inserted nor updated.
            var novos = grupos.Where(g => g.Id_crgco == 0).Cast<CessaoRecebiveisGrupoCobrancaObra>().ToList();

            if (novos.Count > 0)
            {
                // All new rows go into one multi-row INSERT, and SQL Server's limit of 2100
                // parameters per command, at nine parameters per row, caps this statement at 233
                // rows.
                var sbInsert = new StringBuilder(@"INSERT INTO CessaoRecebiveisGrupoCobrancaObra
            (IdCrgc_crgco, Empresa_crgco, Obra_crgco, NumPcbPix_crgco, NumPcbAvulso_crgco, NumPcbRemessa_crgco, NumTerminal_crgco, UsrCad_crgco, DataCad_crgco)
            VALUES ");

                var paramsInsert = new DynamicParameters();

                // Numbered placeholders keep each row's parameters apart, so two items yield
                // "(@IdCrgc0, …),(@IdCrgc1, …),".
                for (int i = 0; i < novos.Count; i++)
                {
                    // IdCrgc_crgco is taken from the item itself, so the caller must set it to the
                    // parent id before this runs, as Inserir does.
                    var item = novos[i];

                    // Adiciona os placeholders no SQL
                    sbInsert.Append($"(@IdCrgc{i}, @Emp{i}, @Obr{i}, @Pix{i}, @Avu{i}, @Rem{i}, @Ter{i}, @Usr{i}, @Dat{i}),");

                    // Adiciona parâmetros convertidos para o padrão ADO.NET
                    paramsInsert.Add($"IdCrgc{i}", item.IdCrgc_crgco);
                    paramsInsert.Add($"Emp{i}", item.Empresa_crgco);
                    paramsInsert.Add($"Obr{i}", item.Obra_crgco);
                    paramsInsert.Add($"Pix{i}", item.NumPcbPix_crgco);
                    paramsInsert.Add($"Avu{i}", item.NumPcbAvulso_crgco);
                    paramsInsert.Add($"Rem{i}", item.NumPcbRemessa_crgco);
                    paramsInsert.Add($"Ter{i}", item.NumTerminal_crgco);
                    paramsInsert.Add($"Usr{i}", item.UsrCad_crgco);
                    // The date is passed as the string from FormatarDataBD with single quotes
                    // removed, because the value travels as a parameter and not as inline SQL
                    // text.
                    paramsInsert.Add($"Dat{i}", item.DataCad_crgco.FormatarDataBD().Replace("'", ""));
                }

                // Remove a última vírgula
                sbInsert.Length--;

                // Executa como string normal
                UAUConnection.Execute(sbInsert.ToString(), paramsInsert, UAUTransaction);
            }

            // UPDATE (Mantém no Dapper pois é 1 por 1)
            var atualizar = grupos.Where(g => g.Id_crgco > 0).Cast<CessaoRecebiveisGrupoCobrancaObra>().ToList();
            // Each item with a positive id is updated by that id alone, whether or not it was
            // among the stored ids of this group.
            foreach (var item in atualizar)
            {
                // A new parameter set and SQL text are built on each pass, so the fixed parameter
                // names cannot clash between rows.
                DynamicParameters updParams = new DynamicParameters();
                StringBuilder updateBuilder = new StringBuilder("UPDATE CessaoRecebiveisGrupoCobrancaObra SET ");
                updateBuilder.Append("IdCrgc_crgco = @IdCrgc, ");
                updateBuilder.Append("Empresa_crgco = @Emp, ");
                updateBuilder.Append("Obra_crgco = @Obr, ");
                updateBuilder.Append("NumPcbPix_crgco = @Pix, ");
                updateBuilder.Append("NumPcbAvulso_crgco = @Avu, ");
                updateBuilder.Append("NumPcbRemessa_crgco = @Rem, ");
                updateBuilder.Append("NumTerminal_crgco = @Ter, ");
                updateBuilder.Append("UsrCad_crgco = @Usr, ");
                updateBuilder.Append("DataCad_crgco = @Dat ");
                updateBuilder.Append("WHERE Id_crgco = @Id");

                updParams.Add("Id", item.Id_crgco);
                updParams.Add("IdCrgc", item.IdCrgc_crgco);
                updParams.Add("Emp", item.Empresa_crgco);
                updParams.Add("Obr", item.Obra_crgco);
                updParams.Add("Pix", item.NumPcbPix_crgco);
                updParams.Add("Avu", item.NumPcbAvulso_crgco);
                updParams.Add("Rem", item.NumPcbRemessa_crgco);
                updParams.Add("Ter", item.NumTerminal_crgco);
                updParams.Add("Usr", item.UsrCad_crgco);
                // Same date conversion as in the insert, so inserted and updated child rows store
                // the date the same way.
                updParams.Add("Dat", item.DataCad_crgco.FormatarDataBD().Replace("'", ""));

                // The affected-row count is ignored, so an id that matches no row passes without
                // notice.
                UAUConnection.Execute(updateBuilder.ToString(), updParams, UAUTransaction);
            }
        }

        /// <summary>
        /// Insere uma entidade do tipo <c>ICessaoRecebiveisGrupoCobranca</c>.<br/>
        /// </summary>
        /// <param name="value"><c>ICessaoRecebiveisGrupoCobranca</c></param>
        /// <returns>Indica se a execução foi realizada.</returns>
        /// <exception cref="Exception">
        ///     Pode ser lançada caso o campo chave já exista na base de dados.
        /// </exception>
        public bool Inserir(ICessaoRecebiveisGrupoCobranca value)
        {
            // Anexos_crgc is not inserted, and the remaining columns are bound by name through
            // this parameter set.
            var parameters = new DynamicParameters();

            // OUTPUT INSERTED.Id_crgc returns the identity value created for the new row as the
            // scalar result.
            var sql = @"insert into CessaoRecebiveisGrupoCobranca(
	Descricao_crgc,
	Comprador_crgc,
	UsrCad_crgc,
	DataCad_crgc,
	Ativo_crgc)
OUTPUT INSERTED.Id_crgc
VALUES(
	@Descricao_crgc,
	@Comprador_crgc,
	@UsrCad_crgc,
	@DataCad_crgc,
	@Ativo_crgc);";

            parameters.Add("Descricao_crgc", value.Descricao_crgc);
            parameters.Add("Comprador_crgc", value.Comprador_crgc);
            parameters.Add("UsrCad_crgc", value.UsrCad_crgc);
            parameters.Add("DataCad_crgc", value.DataCad_crgc.FormatarDataBD().Replace("'", ""));
            parameters.Add("Ativo_crgc", value.Ativo_crgc);

            var Id_crgc = UAUConnection.ExecuteScalar<int>(sql, parameters, UAUTransaction);
            // The new id is written back to the entity, so callers and GravaCobrancaObra see the
            // saved key.
            value.Id_crgc = Id_crgc;

            foreach (var item in value.Grupos ?? Enumerable.Empty<ICessaoRecebiveisGrupoCobrancaObra>())
            {
                // Each child gets the new parent id because the child insert reads IdCrgc_crgco
                // from the item.
                item.IdCrgc_crgco = Id_crgc;

            }
            // For a new group BuscaObrasCadastradas normally finds nothing, so this mostly inserts
            // items with id 0 and updates items that already carry a positive id.
            GravaCobrancaObra(value, parameters);

            // An id of 0 is read as a failed insert.
            return Id_crgc != 0;
        }
        #endregion

        /// <summary>
        /// Obtém registros na tabela <c>CessaoRecebiveisGrupoCobrancaObra</c> pela chave estrangeira <c>Idcrgc_crgco</c>
        /// correspondente à tabela <c>CessaoRecebiveisGrupoCobranca</c>.<br/>
        /// Leitura da tabela relacionada executada no cruzamento.
        /// </summary>
        /// <param name="idGrupos">Idcrgc_crgco</param>
        /// <returns>Lista de entidades do tipo <c>ICessaoRecebiveisGrupoCobrancaObra</c></returns>
        public IEnumerable<ICessaoRecebiveisGrupoCobrancaObra> ObtemGrupoCobrancaObra(int idGrupos)
        {
            var parameters = new DynamicParameters();

            // The inner join to Empresas drops child rows whose Empresa_crgco has no matching
            // company.
            var sql = "select * from CessaoRecebiveisGrupoCobrancaObra crgco INNER JOIN Empresas e ON crgco.Empresa_crgco = e.Codigo_emp" +
                            GetParam(ref parameters, "WHERE", "Idcrgc_crgco", idGrupos);

            // Columns from Codigo_emp onward fill the Empresas object, which is attached to the
            // child row as Empresa.
            return UAUConnection.Query<CessaoRecebiveisGrupoCobrancaObra, Empresas, CessaoRecebiveisGrupoCobrancaObra>(sql, (crgco, emp) =>
            {
                if (emp != null)
                {
                    crgco.Empresa = emp;

                }
                return crgco;
            }, parameters, transaction: UAUTransaction, splitOn: "Codigo_emp");
        }

        /// <summary>
        /// Returns "id - description" of another group that already has this company and work, for
        /// example "3 - Norte", or an empty string when none does.
        /// </summary>
        public string ObraJaPossuiGrupo(int idCrgc_crgco, int empresa, string obra_crgco)
        {
            var parameters = new DynamicParameters();

            // The "<>" condition on idCrgc_crgco leaves the group being edited out of the check,
            // so saving a group does not report a conflict with itself.
            var sql = "select TOP 1 * from CessaoRecebiveisGrupoCobranca crgc INNER JOIN CessaoRecebiveisGrupoCobrancaObra crgco ON crgc.id_crgc = crgco.idCrgc_crgco" +
                            GetParam(ref parameters, "WHERE", "Empresa_crgco", empresa) +
                            GetParam(ref parameters, "AND", "obra_crgco", obra_crgco) +
                            GetParam(ref parameters, "AND", "idCrgc_crgco", idCrgc_crgco, "<>");

            // TOP 1 limits the result to at most one row, so SingleOrDefault cannot throw for
            // having several rows.
            var retorno = UAUConnection.Query<CessaoRecebiveisGrupoCobranca>(sql, parameters, UAUTransaction).SingleOrDefault();

            if (retorno != null)
            {
                return $"{retorno.Id_crgc} - {retorno.Descricao_crgc}";
            }

            return string.Empty;
        }
        /// <summary>
        /// Returns "Existe" when terminal num_ter belongs to an establishment linked to this
        /// company and work, otherwise an empty string.
        /// </summary>
        public string TerminalExiteParaEmpresaEObra(int num_ter, int empresa, string obra)
        {
            var parameters = new DynamicParameters();

            // The query selects only a constant column, so only whether a row was returned matters
            // and none of the mapped object's properties are filled.
            var sql = "select top 1 1 as existe from TerminaisPgto" +
                            " inner join Estabelecimentos on TerminaisPgto.NumEst_ter = Estabelecimentos.Num_est" +
                            " inner join EstabelecimentosObras on Estabelecimentos.Num_est = EstabelecimentosObras.NumEst_esob" +
                            GetParam(ref parameters, "WHERE", "Empresa_esob", empresa) +
                            GetParam(ref parameters, "AND", "Obra_esob", obra) +
                            GetParam(ref parameters, "AND", "Num_ter", num_ter);

            var retorno = UAUConnection.Query<TerminaisPgto>(sql, parameters, UAUTransaction).FirstOrDefault();

            if (retorno != null)
            {
                return "Existe";
            }

            return string.Empty;

        }

        /// <summary>
        /// Same presence test for collection parameter Num_pcb of the company, returning "Existe"
        /// or an empty string.
        /// </summary>
        public string PadraoExiteParaEmpresa(int Num_pcb, int empresa)
        {
            var parameters = new DynamicParameters();

            var sql = "select top 1 1 as existe from ParametroCobranca pc inner join Empresas e on pc.Empresa_pcb = e.Codigo_emp" +
                            GetParam(ref parameters, "WHERE", "Codigo_emp", empresa) +
                            GetParam(ref parameters, "AND", "Num_pcb", Num_pcb);

            var retorno = UAUConnection.Query<ParametroCobranca>(sql, parameters, UAUTransaction).FirstOrDefault();

            if (retorno != null)
            {
                return "Existe";
            }

            return string.Empty;
        }

        /// <summary>
        /// Returns "Existe" when any VendaCarteira row refers to the group, otherwise an empty
        /// string.
        /// </summary>
        public string VerificaExisteVendaCarteiraVinculada(int Id_Crgc)
        {
            var parameters = new DynamicParameters();

            var sql = "select top 1 1 vinculado from VendaCarteira " +
                            GetParam(ref parameters, "WHERE", "IdCrgc_vc", Id_Crgc);

            var retorno = UAUConnection.Query<VendaCarteira>(sql, parameters, UAUTransaction).FirstOrDefault();

            if (retorno != null)
            {
                return "Existe";
            }

            return string.Empty;
        }

        /// <summary>
        /// A null id is sent as SQL NULL, so under default ANSI_NULLS the equality matches no row
        /// and the method returns false.
        /// </summary>
        public bool PossuiVendaCarteira(int? id_crgc)
        {
            var sql = "select Count(*) from VendaCarteira where idCrgc_vc = @id_crgc";

            // COUNT(*) always returns one row, so FirstOrDefault yields the count and 0 when
            // nothing matches.
            var qtde = UAUConnection.Query<int>(sql, new { id_crgc }, UAUTransaction).FirstOrDefault();

            return qtde > 0;
        }

        /// <summary>
        /// True when ObrUsr holds at least one row for this user, company and work.
        /// </summary>
        public bool PossuiPermissaoObra(string usuario, int empresa, string obra)
        {
            var sql = "SELECT count(1) FROM ObrUsr where emp_uo = @empresa and Obr_uo = @obra and usr_uo = @usuario";

            var qtde = UAUConnection.Query<int>(sql, new { usuario, empresa, obra }, UAUTransaction).FirstOrDefault();

            return qtde > 0;
        }

        public bool ExcluirObras(ICessaoRecebiveisGrupoCobrancaObra value)
        {
            // Removes a single child row by its own id and reports true only when exactly one row
            // was deleted.
            return UAUConnection.Execute("DELETE FROM CessaoRecebiveisGrupoCobrancaobra where Id_crgco = @idcrgco", new { idcrgco = value.Id_crgco }, UAUTransaction) == 1;
        }

        public IEmpresas BuscarEmpresa(string empresa)
        {
            string sql = "SELECT codigo_emp, desc_emp, cgc_emp FROM Empresas WHERE codigo_emp = @empresa";
            // QueryFirst throws when the company code does not exist, and only the three selected
            // columns are filled on the result.
            return UAUConnection.QueryFirst<Empresas>(sql, new { empresa }, UAUTransaction);
        }
        /// <summary>
        /// Retorna um parâmetro e o adiciona em um <c>DynamicParameters</c> preenchido por referência.
        /// </summary>
        /// <param name="parameters"></param>
        /// <param name="junction">Junção da condição (WHERE, AND, OR)</param>
        /// <param name="field">Nome do campo correspondente no SQL Server</param>
        /// <param name="value">Valor a ser comparado</param>
        /// <param name="_operator">Operador de comparação (=, &lt;, &gt;, &gt;=, &lt;=, &lt;&gt;, LIKE, IN)</param>
        /// <returns> WHERE campo = @campo</returns>
        private string GetParam(ref DynamicParameters parameters, string junction, string field, object value, string _operator = "=")
        {
            // The parameter is named after the field, so using the same field twice in one query
            // leaves both conditions sharing the last value added.
            parameters.Add(field, value);
            // The field and junction are written into the SQL text itself, so they must be fixed
            // column names and keywords; for example, ("WHERE", "Id_crgc", 10) returns " WHERE
            // Id_crgc = @Id_crgc" with @Id_crgc set to 10.
            return $" {junction} {field} {_operator} @{field}";
        }
    }
}
