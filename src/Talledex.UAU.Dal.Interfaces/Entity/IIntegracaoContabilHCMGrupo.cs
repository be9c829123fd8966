/*
 * Maps IntegracaoContabilHCMGrupo rows, identified by Num_ichg.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
	[Table("IntegracaoContabilHCMGrupo")]
	public interface IIntegracaoContabilHCMGrupo: IDataBase
	{
		[Key]
		int Num_ichg { get; set; }

		/// <summary>
		/// NumIch_ichg is a required int.
		/// </summary>
		int NumIch_ichg { get; set; }

		/// <summary>
		/// Campo_ichg and DescrCampo_ichg are held as strings.
		/// </summary>
		string Campo_ichg { get; set; }

		string DescrCampo_ichg { get; set; }

		string UsrAlteracao_ichg { get; set; }

		DateTime DtAlteracao_ichg { get; set; }
	}
}
