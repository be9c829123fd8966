/*
 * Reads and writes rows of the CodigoImposto table with Dapper, running every statement on
 * UAUConnection inside UAUTransaction, both inherited from UauSqlServiceBase, which the
 * constructor hands the caller's IDbTransaction. Both read methods start from BaseQuery, whose
 * trailing "WHERE 1 = 1" lets " AND ..." conditions be appended without checking whether a WHERE
 * already exists. The delete, update and insert methods each run one statement and report true
 * only when exactly one row was affected. The private GetParam helpers each produce a bound
 * parameter together with the matching condition text, for building filters on top of BaseQuery.
 */
namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using global::Dapper;
    using Talledex.UAU.Dal.Contracts.Services;
    using Talledex.UAU.Dal.Core.SqlServer.Contracts;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Entity.Models;
    using Talledex.UAU.Dal.Interfaces.Entity;

    [SqlServerName]
    public class CodigoImpostoService : UauSqlServiceBase, ICodigoImpostoService
    {
        /// <summary>
        /// The transaction goes straight to the base class, so every query here takes part in that
        /// caller-owned transaction.
        /// </summary>
        public CodigoImpostoService(IDbTransaction transaction)
            : base(transaction)
        {
        }

        /// <summary>
        /// Shared SELECT of all CodigoImposto columns that ObtemPorTipoImposto and Listar reuse;
        /// the literal must begin exactly with "SELECT", because ObtemPorTipoImposto inserts text
        /// at character 6, and it must end with the "WHERE 1 = 1 " clause so extra conditions can
        /// be concatenated directly.
        /// </summary>
        private string BaseQuery =
@"SELECT
	NumImp_Cimp,
	CodImposto_Cimp,
	Descr_Cimp,
	DataCad_Cimp,
	UsrCad_Cimp,
	AtInat_Cimp,
	Variacao_Cimp,
	Periodicidade_Cimp,
	DebitoScpInc_Cimp,
	Num_Cimp,
	CodFornProc_Cimp,
	NominalProc_Cimp,
	CodTv_Cimp,
	CodigoCMF_Cimp,
	HistLanc_Cimp,
	HistLancPago_Cimp,
	RegTributario_Cimp,
	FornProcPrincipal_Cimp,
	TipoPgto_Cimp,
	CapImpostoReceita_cimp,
	HistLancTxAdm_Cimp,
	NumCidade_Cimp,
	EnviarDCTF_Cimp
FROM CodigoImposto
	WHERE 1 = 1 ";

        /// <summary>
        /// Returns the CodigoImposto rows whose NumImp_Cimp appears among the Num_Imp values of
        /// TipoImposto rows having TipoImposto_imp equal to value; an unmatched value yields an
        /// empty sequence.
        /// </summary>
        public IEnumerable<ICodigoImposto> ObtemPorTipoImposto(int value)
        {
            // "SELECT" is six characters, so inserting at index 6 turns the start into "SELECT
            // DISTINCT" followed by the column list; DISTINCT drops fully identical rows, and the
            // IN subquery is appended after "WHERE 1 = 1 " as " AND NumImp_Cimp IN (...)".
            var query =  BaseQuery.Insert(6, " DISTINCT") + " AND NumImp_Cimp IN (SELECT Num_Imp FROM TipoImposto WHERE TipoImposto_imp = @value)";
            // The anonymous object's property name becomes the SQL parameter name, which is why
            // the query refers to @value.
            var model = new { value };
            // Dapper maps each result column onto the CodigoImposto property of the same name, and
            // the sequence is returned typed as ICodigoImposto.
            var retorno = UAUConnection.Query<CodigoImposto>(query, model, UAUTransaction);
            return retorno;
        }

        /// ------------------------------------------------------------------------------------------------
        /// <summary>
        /// Obtém lista de registros da tabela
        /// </summary>
        /// 
        /// <returns>
        /// Listagem com todos os registros da tabela
        /// </returns>
        /// ------------------------------------------------------------------------------------------------
        public IEnumerable<ICodigoImposto> Listar()
        {
            // No parameters are passed and "WHERE 1 = 1" matches every row, so the whole table is
            // read with no ordering given.
            var retorno = UAUConnection.Query<CodigoImposto>(BaseQuery, null, UAUTransaction);
            return retorno;
        }

        /// ------------------------------------------------------------------------------------------------
        /// <summary>
        /// Excluir
        /// </summary>
        /// 
        /// <param name="value">
        /// Número do registro a ser excluído
        /// </param>
        /// 
        /// <returns>
        /// Verifica se a operação foi concluída com sucesso
        /// </returns>
        /// 
        /// ------------------------------------------------------------------------------------------------
        public bool Excluir(int value)
        {
            // Rows are identified by Num_Cimp, not NumImp_Cimp; the same key is used by Atualizar.
            var query = @"DELETE
	FROM CodigoImposto
WHERE Num_Cimp = @Num_Cimp";

            // Execute returns the affected row count, so a Num_Cimp with no row gives false
            // instead of an error, and so would a key that matched more than one row.
            var retorno = UAUConnection.Execute(query, new { Num_Cimp = value }, UAUTransaction) == 1;

            return retorno;
        }

        /// ------------------------------------------------------------------------------------------------
        /// <summary>
        /// Alterar 
        /// </summary>
        /// 
        /// <param name="value">
        /// Registro a ser alterado
        /// </param>
        /// 
        /// <returns>
        /// Verifica se a operação foi concluída com sucesso
        /// </returns>
        /// 
        /// ------------------------------------------------------------------------------------------------
        public bool Atualizar(ICodigoImposto value)
        {
            // Num_Cimp only selects the row and is not among the SET columns, so the key itself
            // cannot be changed here; NumImp_Cimp, by contrast, is overwritten with the value's
            // current property.
            var query =
@"UPDATE CodigoImposto SET 
	CodImposto_Cimp = @CodImposto_Cimp,
	Descr_Cimp = @Descr_Cimp,
	DataCad_Cimp = @DataCad_Cimp,
	UsrCad_Cimp = @UsrCad_Cimp,
	AtInat_Cimp = @AtInat_Cimp,
	Variacao_Cimp = @Variacao_Cimp,
	Periodicidade_Cimp = @Periodicidade_Cimp,
	DebitoScpInc_Cimp = @DebitoScpInc_Cimp,
	NumImp_Cimp = @NumImp_Cimp,
	CodFornProc_Cimp = @CodFornProc_Cimp,
	NominalProc_Cimp = @NominalProc_Cimp,
	CodTv_Cimp = @CodTv_Cimp,
	CodigoCMF_Cimp = @CodigoCMF_Cimp,
	HistLanc_Cimp = @HistLanc_Cimp,
	HistLancPago_Cimp = @HistLancPago_Cimp,
	RegTributario_Cimp = @RegTributario_Cimp,
	FornProcPrincipal_Cimp = @FornProcPrincipal_Cimp,
	TipoPgto_Cimp = @TipoPgto_Cimp,
	CapImpostoReceita_cimp = @CapImpostoReceita_cimp,
	HistLancTxAdm_Cimp = @HistLancTxAdm_Cimp,
	NumCidade_Cimp = @NumCidade_Cimp,
	EnviarDCTF_Cimp = @EnviarDCTF_Cimp
	WHERE Num_Cimp = @Num_Cimp";

            // Dapper fills each @ placeholder from the property of value with the same name, so
            // every property named in the statement must exist on the object passed in; true means
            // exactly one row matched Num_Cimp.
            var retorno = UAUConnection.Execute(query, value, UAUTransaction) == 1;

            return retorno;
        }

        /// ------------------------------------------------------------------------------------------------
        /// <summary>
        /// Incluir
        /// </summary>
        /// 
        /// <param name="value">
        /// Registro a ser incluído
        /// </param>
        /// 
        /// <returns>
        /// Verifica se a operação foi concluída com sucesso
        /// </returns>
		/// 
        /// ------------------------------------------------------------------------------------------------
        public bool Inserir(ICodigoImposto value)
        {
            // Num_Cimp is not in the column list, so the caller's Num_Cimp value is never written
            // and the inserted row's key is not read back into value.
            var query =
@"INSERT INTO CodigoImposto ( 
	CodImposto_Cimp,
	Descr_Cimp,
	DataCad_Cimp,
	UsrCad_Cimp,
	AtInat_Cimp,
	Variacao_Cimp,
	Periodicidade_Cimp,
	DebitoScpInc_Cimp,
	NumImp_Cimp,
	CodFornProc_Cimp,
	NominalProc_Cimp,
	CodTv_Cimp,
	CodigoCMF_Cimp,
	HistLanc_Cimp,
	HistLancPago_Cimp,
	RegTributario_Cimp,
	FornProcPrincipal_Cimp,
	TipoPgto_Cimp,
	CapImpostoReceita_cimp,
	HistLancTxAdm_Cimp,
	NumCidade_Cimp,
	EnviarDCTF_Cimp) VALUES (
	@CodImposto_Cimp,
	@Descr_Cimp,
	@DataCad_Cimp,
	@UsrCad_Cimp,
	@AtInat_Cimp,
	@Variacao_Cimp,
	@Periodicidade_Cimp,
	@DebitoScpInc_Cimp,
	@NumImp_Cimp,
	@CodFornProc_Cimp,
	@NominalProc_Cimp,
	@CodTv_Cimp,
	@CodigoCMF_Cimp,
	@HistLanc_Cimp,
	@HistLancPago_Cimp,
	@RegTributario_Cimp,
	@FornProcPrincipal_Cimp,
	@TipoPgto_Cimp,
	@CapImpostoReceita_cimp,
	@HistLancTxAdm_Cimp,
	@NumCidade_Cimp,
	@EnviarDCTF_Cimp)";

            // Returns true when the INSERT reports one affected row; the object is not updated
            // with anything from the database.
            var retorno = UAUConnection.Execute(query, value, UAUTransaction) == 1;

            return retorno;
        }

        private string GetParamNumImp_Cimp(ref DynamicParameters parameters, string condition, int value)
        {
            // The parameter name has to match the @ name in the returned fragment; adding the same
            // name twice to one DynamicParameters keeps only the last value, so two conditions on
            // the same column cannot carry different values.
            parameters.Add("NumImp_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " NumImp_Cimp = @NumImp_Cimp";
        }

        private string GetParamCodImposto_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("CodImposto_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " CodImposto_Cimp = @CodImposto_Cimp";
        }

        private string GetParamDescr_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("Descr_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " Descr_Cimp = @Descr_Cimp";
        }

        /// <summary>
        /// Matches DataCad_Cimp with equality, so only rows with exactly this date and time are
        /// matched, not rows from the same day.
        /// </summary>
        private string GetParamDataCad_Cimp(ref DynamicParameters parameters, string condition, DateTime value)
        {
            parameters.Add("DataCad_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " DataCad_Cimp = @DataCad_Cimp";
        }

        private string GetParamUsrCad_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("UsrCad_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " UsrCad_Cimp = @UsrCad_Cimp";
        }

        private string GetParamAtInat_Cimp(ref DynamicParameters parameters, string condition, byte value)
        {
            parameters.Add("AtInat_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " AtInat_Cimp = @AtInat_Cimp";
        }

        private string GetParamVariacao_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("Variacao_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " Variacao_Cimp = @Variacao_Cimp";
        }

        private string GetParamPeriodicidade_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("Periodicidade_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " Periodicidade_Cimp = @Periodicidade_Cimp";
        }

        private string GetParamDebitoScpInc_Cimp(ref DynamicParameters parameters, string condition, byte value)
        {
            parameters.Add("DebitoScpInc_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " DebitoScpInc_Cimp = @DebitoScpInc_Cimp";
        }

        /// <summary>
        /// Filters on the row key Num_Cimp, which is a different column from the NumImp_Cimp
        /// handled by GetParamNumImp_Cimp.
        /// </summary>
        private string GetParamNum_Cimp(ref DynamicParameters parameters, string condition, int value)
        {
            parameters.Add("Num_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " Num_Cimp = @Num_Cimp";
        }

        private string GetParamCodFornProc_Cimp(ref DynamicParameters parameters, string condition, int value)
        {
            parameters.Add("CodFornProc_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " CodFornProc_Cimp = @CodFornProc_Cimp";
        }

        private string GetParamNominalProc_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("NominalProc_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " NominalProc_Cimp = @NominalProc_Cimp";
        }

        private string GetParamCodTv_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("CodTv_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " CodTv_Cimp = @CodTv_Cimp";
        }

        private string GetParamCodigoCMF_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("CodigoCMF_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " CodigoCMF_Cimp = @CodigoCMF_Cimp";
        }

        private string GetParamHistLanc_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("HistLanc_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " HistLanc_Cimp = @HistLanc_Cimp";
        }

        private string GetParamHistLancPago_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("HistLancPago_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " HistLancPago_Cimp = @HistLancPago_Cimp";
        }

        private string GetParamRegTributario_Cimp(ref DynamicParameters parameters, string condition, byte value)
        {
            parameters.Add("RegTributario_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " RegTributario_Cimp = @RegTributario_Cimp";
        }

        /// <summary>
        /// FornProcPrincipal_Cimp and EnviarDCTF_Cimp take bool, while AtInat_Cimp,
        /// DebitoScpInc_Cimp, RegTributario_Cimp and TipoPgto_Cimp take byte; the parameter type
        /// sent to SQL Server follows the C# type chosen here.
        /// </summary>
        private string GetParamFornProcPrincipal_Cimp(ref DynamicParameters parameters, string condition, bool value)
        {
            parameters.Add("FornProcPrincipal_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " FornProcPrincipal_Cimp = @FornProcPrincipal_Cimp";
        }

        private string GetParamTipoPgto_Cimp(ref DynamicParameters parameters, string condition, byte value)
        {
            parameters.Add("TipoPgto_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " TipoPgto_Cimp = @TipoPgto_Cimp";
        }

        private string GetParamCapImpostoReceita_cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("CapImpostoReceita_cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " CapImpostoReceita_cimp = @CapImpostoReceita_cimp";
        }

        private string GetParamHistLancTxAdm_Cimp(ref DynamicParameters parameters, string condition, string value)
        {
            parameters.Add("HistLancTxAdm_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " HistLancTxAdm_Cimp = @HistLancTxAdm_Cimp";
        }

        private string GetParamNumCidade_Cimp(ref DynamicParameters parameters, string condition, int value)
        {
            parameters.Add("NumCidade_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " NumCidade_Cimp = @NumCidade_Cimp";
        }

        /// <summary>
        /// The condition text is inserted as given, so the caller must pass a valid SQL connective
        /// such as "AND" or "OR".
        /// </summary>
        private string GetParamEnviarDCTF_Cimp(ref DynamicParameters parameters, string condition, bool value)
        {
            parameters.Add("EnviarDCTF_Cimp", value, direction: ParameterDirection.Input);
            return " " + condition + " EnviarDCTF_Cimp = @EnviarDCTF_Cimp";
        }

    }
}
