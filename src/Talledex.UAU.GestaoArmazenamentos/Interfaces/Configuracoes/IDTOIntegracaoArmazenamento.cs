/*
 * Read-only integration record produced by the three ObterTodasIntegracoesArmazenamento methods,
 * with its origin byte, identity strings and number, and default and active flags.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
{
	public interface IDTOIntegracaoArmazenamento
	{
		byte Origem_arq { get; }

		string Nome_int { get; }

		string Descr_int { get; }

		int Num_int { get; }

		bool IsPadrao { get; }

		bool Ativo_int { get; }

		string LocalRedeSalvarAnexos { get; }
	}
}
