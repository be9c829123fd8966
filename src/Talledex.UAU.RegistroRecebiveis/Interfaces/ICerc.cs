/*
 * Two contracts for registry messages: a request names its own route, and a reply pairs a row
 * number with a result.
 */
namespace Talledex.UAU.RegistroRecebiveis.Interfaces
{
	using Talledex.UAU.Dal.Interfaces;
	using Talledex.UAU.RegistroRecebiveis.Interfaces;
	using Talledex.UAU.RegistroRecebiveis.Enumeradores;
	using Talledex.UAU.RegistroRecebiveis.Modelos;
	using Talledex.UAU.Helpers.Execucao;

	public interface IRequisicaoCerc
	{
		string ObterNomeRota();
	}

	public interface IRetornoCerc
    {
		int linha { get; set; }
        Retorno retorno { get; set; }
    }
}
