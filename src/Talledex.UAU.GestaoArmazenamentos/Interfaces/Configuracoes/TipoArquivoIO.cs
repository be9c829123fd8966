/*
 * Indefinido comes first, so it is 0 and the value of an unset Tipo.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
{
	public enum TipoArquivoIO
	{
		Indefinido,
		Pasta,
		Arquivo
	}
}
