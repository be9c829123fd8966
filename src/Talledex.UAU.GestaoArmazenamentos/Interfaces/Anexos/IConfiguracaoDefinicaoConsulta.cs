/*
 * Contract pairing a query string and its column names with an array of parameter mappings, whose
 * new entries come from ParametrosSqlCreateNew.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IConfiguracaoDefinicaoConsulta
	{
		string ConsultaSql { get; set; }

		string[] GetColunasSql();

		void SetColunasSql(string[] value);

		IConfiguracaoDefinicaoParametros[] ParametrosSql { get; set; }

		IConfiguracaoDefinicaoParametros ParametrosSqlCreateNew();
	}
}
