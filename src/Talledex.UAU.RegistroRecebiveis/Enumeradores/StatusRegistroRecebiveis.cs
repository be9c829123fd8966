/*
 * Two-valued outcome: zero is success and one is failure.
 */
namespace Talledex.UAU.RegistroRecebiveis.Enumeradores
{
	public enum StatusRegistroRecebiveis
	{
		Sucesso = 0,
		Falha = 1
	}
}
