/*
 * Holds one CessaoRecebiveisGrupoCobrancaObra row, keyed by Id_crgco, with a company number, a
 * work code, four optional numbers, registration data and a company object. No equality is
 * overridden, so instances compare by reference.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
	[DataContract]
	[Table("CessaoRecebiveisGrupoCobrancaObra")]
	public class CessaoRecebiveisGrupoCobrancaObra : ICessaoRecebiveisGrupoCobrancaObra
	{
		[DataMember (Name = "Id_crgco")]
		[Key]
		public int Id_crgco { get; set;}
		[DataMember (Name = "IdCrgc_crgco")]
		public int IdCrgc_crgco { get; set;}
		[DataMember (Name = "Empresa_crgco")]
		public Int16 Empresa_crgco { get; set;}
		[DataMember (Name = "Obra_crgco")]
		public string Obra_crgco { get; set;}
		/// <summary>
		/// These four numbers are nullable, so an unset value is null rather than 0.
		/// </summary>
		[DataMember (Name = "NumPcbPix_crgco")]
		public int? NumPcbPix_crgco { get; set;}
		[DataMember (Name = "NumPcbAvulso_crgco")]
		public int? NumPcbAvulso_crgco { get; set;}

		[DataMember (Name = "NumPcbRemessa_crgco")]
		public int? NumPcbRemessa_crgco { get; set;}
		[DataMember (Name = "NumTerminal_crgco")]
		public int? NumTerminal_crgco { get; set;}
		[DataMember (Name = "UsrCad_crgco")]
		public string UsrCad_crgco { get; set;}
		[DataMember (Name = "DataCad_crgco")]
		public DateTime DataCad_crgco { get; set;}

		/// <summary>
		/// Empresa has no DataMember, so DataContract serialization leaves it out.
		/// </summary>
		public IEmpresas Empresa {get;set;}
    }
}
