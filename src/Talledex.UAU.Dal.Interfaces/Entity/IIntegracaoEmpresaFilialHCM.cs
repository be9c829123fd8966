/*
 * Maps IntegracaoEmpresaFilialHCM rows, identified by Num_iefh.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
	[Table("IntegracaoEmpresaFilialHCM")]
	public interface IIntegracaoEmpresaFilialHCM: IDataBase
	{
		[Key]
		int Num_iefh { get; set; }

		int Empresa_iefh { get; set; }
		/// <summary>
		/// DescricaoEmpresa lacks the _iefh suffix the column properties carry.
		/// </summary>
		string DescricaoEmpresa { get; set; }

		/// <summary>
		/// EmpresaHCM_iefh and FilialHCM_iefh are nullable, so either can be left unset.
		/// </summary>
		int? EmpresaHCM_iefh { get; set; }

		int? FilialHCM_iefh { get; set; }

		DateTime DtAlteracao_iefh { get; set; }

		string UsrAlteracao_iefh { get; set; }
	}
}
