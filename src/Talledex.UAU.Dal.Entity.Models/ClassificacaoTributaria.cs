/*
 * Holds one ClassificacaoTributaria row, keyed by Num_ct, with codes, a status byte, registration
 * data, two decimal reduction percentages, a regular-taxation flag and a rate type. Only
 * GetHashCode is overridden, and it combines all eleven properties.
 */
using System;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{

	[DataContract]
	[Table("ClassificacaoTributaria")]
	public class ClassificacaoTributaria : IClassificacaoTributaria
	{
		[DataMember(Name = "Num_ct")]
		[Key]
		public int Num_ct { get; set;}
		[DataMember(Name = "NumST_ct")]
		public int NumST_ct { get; set;}
		[DataMember(Name = "Codigo_ct")]
		public string Codigo_ct { get; set;}
		[DataMember(Name = "Descricao_ct")]
		public string Descricao_ct { get; set;}
		[DataMember(Name = "AtInat_ct")]
		public byte AtInat_ct { get; set;}
		[DataMember(Name = "DataCad_ct")]
		public DateTime DataCad_ct { get; set;}
		[DataMember(Name = "UsrCad_ct")]
		public string UsrCad_ct { get; set;}
		[DataMember(Name = "PorcentReducaoCBS_ct")]
		public decimal PorcentReducaoCBS_ct { get; set;}
		[DataMember(Name = "PorcentReducaoIBS_ct")]
		public decimal PorcentReducaoIBS_ct { get; set;}
		[DataMember(Name = "TributacaoRegular_ct")]
		public bool TributacaoRegular_ct { get; set;}
		[DataMember(Name = "TipoAliquota_ct")]
		public byte TipoAliquota_ct { get; set;}

		public override int GetHashCode()
		{
			// Each field's hash is combined with XOR, and a null string contributes 0. XOR ignores
			// order and cancels equal terms: an int hashes to its own value, so Num_ct 3 with
			// NumST_ct 3 gives 3 ^ 3 = 0, the same as both being 0.
			return Num_ct.GetHashCode() ^ 
			NumST_ct.GetHashCode() ^ 
			(Codigo_ct?.GetHashCode() ?? 0) ^ 
			(Descricao_ct?.GetHashCode() ?? 0) ^ 
			AtInat_ct.GetHashCode() ^ 
			DataCad_ct.GetHashCode() ^ 
			PorcentReducaoCBS_ct.GetHashCode() ^ 
			PorcentReducaoIBS_ct.GetHashCode() ^ 
			(UsrCad_ct?.GetHashCode() ?? 0) ^ 
			TributacaoRegular_ct.GetHashCode() ^
			TipoAliquota_ct.GetHashCode();
		}
	}
}
