/*
 * Maps IntegracaoWebserviceHCM rows, identified by Num_iwh, holding a web service URL, a user, a
 * password and an integration ID.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
	[Table("IntegracaoWebserviceHCM")]
	public interface IIntegracaoWebserviceHCM: IDataBase
	{
		[Key]
		int Num_iwh { get; set; }

		string UrlWebService_iwh { get; set; }

		string UsuarioHCM_iwh { get; set; }

		/// <summary>
		/// SenhaHCM_iwh is a plain string property.
		/// </summary>
		string SenhaHCM_iwh { get; set; }

		string IDIntegracao_iwh { get; set; }

		string UsrAlteracao_iwh { get; set; }

		/// <summary>
		/// DtAlteracao_iwh is non-nullable.
		/// </summary>
		DateTime DtAlteracao_iwh { get; set; }
	}
}
