/*
 * Settable configuration record with int numbers, an identifier string, and paired Pasta and
 * Arquivo members: a key string and a bool option for each side.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IDTOArquivoVinculadoConfig
	{
		int Num_avc { get; set; }

		string ChavePasta_avc { get; set; }

		string ChaveArquivo_avc { get; set; }

		int NumAcg_avc { get; set; }

		string Identificador_avc { get; set; }

		bool OpcaoPasta_avc { get; set; }

		bool OpcaoArquivo_avc { get; set; }
	}
}
