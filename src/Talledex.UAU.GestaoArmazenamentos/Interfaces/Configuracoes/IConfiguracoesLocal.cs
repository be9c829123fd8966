/*
 * Local variant of IConfiguracoesBase adding seven settable bool options; it repeats IDisposable,
 * which IConfiguracoesBase already extends.
 */
using System;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
{
	public interface IConfiguracoesLocal : IConfiguracoesBase, IDisposable
	{
		bool UsaCategoriaUpload { get; set; }

		bool OcultarCaminhoAnexos { get; set; }

		bool AbrirArquivosNaOrigem { get; set; }

		bool UsaCompactarArquivos { get; set; }

		bool UsaUsuarioLocalSalvarAnexos { get; set; }

		bool MostrarPastasSemPermissao { get; set; }

		bool DesativarVisaoAnexo { get; set; }
	}
}
