/*
 * Describes establishment rows keyed by the short Num_est. It has no Table attribute and does not
 * extend IDataBase, unlike most entities here.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{

	public interface IEstabelecimentos
	{
		[Key]
		short Num_est { get; set; }

		string Conta_est { get; set; }

		short Banco_est { get; set; }

		short Empresa_est { get; set; }

		/// <summary>
		/// NumAdq_est and AtInat_est are bytes, so their codes fall within 0 to 255.
		/// </summary>
		byte NumAdq_est { get; set; }

		string UsrCad_est { get; set; }

		string CodEstab_est { get; set; }

		string Descr_est { get; set; }

		string TokenIntegracao_est { get; set; }

		DateTime DataCad_est { get; set; }

		byte AtInat_est { get; set; }

		int NumProduto_est { get; set; }
	}
}
