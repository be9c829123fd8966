/*
 * Looks up AnexoChaveVinculoInfo rows by a constant string and returns them as an array.
 */
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.GestaoArmazenamentos.Repositorios
{
	public interface IAnexoChaveVinculoRepository
	{
		AnexoChaveVinculoInfo[] ConsultarAnexoChaveVinculo(string constante);
	}
}
