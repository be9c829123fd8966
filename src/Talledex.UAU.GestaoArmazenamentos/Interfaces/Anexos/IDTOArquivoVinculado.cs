/*
 * Extends IArquivoBase, so one object carries both the generic file properties and the _arq, _arc
 * and _acv members declared here.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IDTOArquivoVinculado : IArquivoBase
	{
		int Num_arq { get; set; }

		string Identificador_arq { get; set; }

		int? Empresa_arq { get; set; }

		string Caminho_arq { get; set; }

		string UsrCad_arq { get; set; }

		DateTime DataCad_arq { get; set; }

		byte Origem_arq { get; set; }

		/// <summary>
		/// NumArc_arq and Empresa_arq are nullable, unlike Num_arq, so their absence can be
		/// represented.
		/// </summary>
		int? NumArc_arq { get; set; }

		string Nome_arc { get; set; }

		/// <summary>
		/// Chave_acv and DadosChave_acv are separate members, and nothing in this contract keeps
		/// the array and the dictionary in step.
		/// </summary>
		string[] Chave_acv { get; set; }

		Dictionary<string, string> DadosChave_acv { get; set; }

		bool ExisteConsulta { get; set; }

		bool LimparEspacosNome { get; set; }

		bool LimparEspacosPasta { get; set; }

		bool Compactado_arq { get; set; }

		bool RenomearArquivo { get; set; }

		/// <summary>
		/// A char, so it holds '\0' until something sets it.
		/// </summary>
		char SeparadorNomes { get; set; }
	}
}
