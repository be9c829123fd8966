/*
 * Maps InsumosVinculoHCM rows, identified by Num_ivh.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
	[Table("InsumosVinculoHCM")]
	public interface IInsumosVinculoHCM: IDataBase
	{
		[Key]
		int Num_ivh { get; set; }

		short CodCifHCM_ivh { get; set; }

		string CodInsPL_ivh { get; set; }

		DateTime DtInicio_ivh { get; set; }

		/// <summary>
		/// DtFim_ivh is nullable, so a link can stay open-ended.
		/// </summary>
		DateTime? DtFim_ivh { get; set; }

		short? Empresa_ivh { get; set; }
		/// <summary>
		/// DescricaoEmpresa lacks the _ivh suffix the column properties carry.
		/// </summary>
		string DescricaoEmpresa { get; set; }

		string Obra_ivh { get; set; }
		/// <summary>
		/// DescricaoObra likewise lacks the _ivh suffix.
		/// </summary>
		string DescricaoObra { get; set; }

		string UsrAlteracao_ivh { get; set; }

		DateTime DtAlteracao_ivh { get; set; }

		short? EstCargoHCM_ivh { get; set; }

		string CodCargoHCM_ivh { get; set; }

		/// <summary>
		/// MesPlanejado_ivh is a byte.
		/// </summary>
		byte MesPlanejado_ivh { get; set; }

		bool ReplanejarAutomatico_ivh { get; set; }
	}
}
