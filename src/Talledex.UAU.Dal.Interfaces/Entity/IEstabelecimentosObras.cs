/*
 * Describes links between an establishment and an obra, keyed by NumEst_esob.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{

	public interface IEstabelecimentosObras
	{
		/// <summary>
		/// NumEst_esob is the only Key, so it alone identifies a row.
		/// </summary>
		[Key]
		short NumEst_esob { get; set; }

		short Empresa_esob { get; set; }

		string Obra_esob { get; set; }

		string UsrCad_esob { get; set; }

		DateTime DataCad_esob { get; set; }
	}
}
