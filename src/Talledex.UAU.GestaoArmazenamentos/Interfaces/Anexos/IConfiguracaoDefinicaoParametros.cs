/*
 * Pairs two settable strings, ParametroConsulta and ParametroAnexo, as one entry of
 * IConfiguracaoDefinicaoConsulta.ParametrosSql.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IConfiguracaoDefinicaoParametros
	{
		string ParametroConsulta { get; set; }

		string ParametroAnexo { get; set; }
	}
}
