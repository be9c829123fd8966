/*
 * Being const, the program identifier is compiled into each place that uses it.
 */
namespace Talledex.UAU.NotasFiscais.Permissoes
{
	internal class ArquivoXMLNotasFiscais
	{
		public const string PROGRAMA_PERMISSAO = "CLGESTAOARQUIVOXML";
	}
}
