/*
 * Maps IntegracaoContabilHCM rows, identified by Num_ich, for a company.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
	[Table("IntegracaoContabilHCM")]
	public interface IIntegracaoContabilHCM: IDataBase
	{
		[Key]
		int Num_ich { get; set; }

		short Empresa_ich { get; set; }

		string DescrEmpresa_ich { get; set; }

		DateTime DtInicio_ich { get; set; }

		/// <summary>
		/// DtFim_ich is nullable, leaving the end of the period open.
		/// </summary>
		DateTime? DtFim_ich { get; set; }

		string UsrAlteracao_ich { get; set; }

		DateTime DtAlteracao_ich { get; set; }

		/// <summary>
		/// ContaReduzida_ich is a bool.
		/// </summary>
		bool ContaReduzida_ich { get; set; }
	}
}
