/*
 * Five settable strings, each suffixed _acv, naming a constant, two Campo values, a table and a
 * key.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IDTOTagsAnexos
	{
		string Constante_acv { get; set; }

		string CampoAnexo_acv { get; set; }

		string CampoEmpresa_acv { get; set; }

		string Tabela_acv { get; set; }

		string Chave_acv { get; set; }
	}
}
