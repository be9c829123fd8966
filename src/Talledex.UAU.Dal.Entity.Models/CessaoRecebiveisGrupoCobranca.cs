/*
 * Holds one CessaoRecebiveisGrupoCobranca row, keyed by Id_crgc, with a buyer number, registration
 * data, an active flag and an attachment count. It also holds a list of
 * CessaoRecebiveisGrupoCobrancaObra items and a buyer person. The class overrides no equality, so
 * instances compare by reference.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
	[DataContract]
	[Table("CessaoRecebiveisGrupoCobranca")]
	public class CessaoRecebiveisGrupoCobranca : ICessaoRecebiveisGrupoCobranca
	{
		[DataMember (Name = "Id_crgc")]
		[Key]
		public int Id_crgc { get; set;}
		[DataMember (Name = "Descricao_crgc")]
		public string Descricao_crgc { get; set;}
		[DataMember (Name = "Comprador_crgc")]
		public int Comprador_crgc { get; set;}
		[DataMember (Name = "UsrCad_crgc")]
		public string UsrCad_crgc { get; set;}
		[DataMember (Name = "DataCad_crgc")]
		public DateTime DataCad_crgc { get; set;}
		[DataMember (Name = "Ativo_crgc")]
		public bool Ativo_crgc { get; set;}
		[DataMember (Name = "Anexos_crgc")]
		public byte Anexos_crgc { get; set;}
		
		/// <summary>
		/// Grupos has no DataMember, so DataContract serialization skips it, and PessoaComprador is
		/// excluded explicitly.
		/// </summary>
		public IList<ICessaoRecebiveisGrupoCobrancaObra> Grupos {get; set;}

		[IgnoreDataMember]
		public IPessoas PessoaComprador { get; set; }
    }
}
