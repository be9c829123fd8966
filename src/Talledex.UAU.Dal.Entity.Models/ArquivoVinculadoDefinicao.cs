/*
 * Holds one ArquivoVinculadoDefinicao row, keyed by Num_avd, with text values, two space-removal
 * flags, a file separator character and a column string. Every property has a DataMember name
 * equal to its own name. GetHashCode and Equals cover the same seven properties, and ToString
 * writes all seven with their own names as keys.
 */
using System;
using System.Text;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
	[DataContract]
	[Table("ArquivoVinculadoDefinicao")]
	public class ArquivoVinculadoDefinicao : IArquivoVinculadoDefinicao
	{
		[DataMember (Name = "Num_avd")]
		[Key]
		public int Num_avd { get; set;}
		[DataMember (Name = "ConstGeral_avd")]
		public string ConstGeral_avd { get; set;}
		[DataMember (Name = "Consulta_avd")]
		public string Consulta_avd { get; set;}
		[DataMember (Name = "RemoverEspacoPasta_avd")]
		public bool RemoverEspacoPasta_avd { get; set;}
		[DataMember (Name = "RemoverEspacoArquivo_avd")]
		public bool RemoverEspacoArquivo_avd { get; set;}
		[DataMember (Name = "SeparadorArquivo_adv")]
		public char SeparadorArquivo_adv { get; set;}
		[DataMember (Name = "ColunasBd_avd")]
		public string ColunasBd_avd { get; set;}

			public override int GetHashCode()
			{
				var hash = HashCode.Start;
				hash = hash.Hash (Num_avd);
				hash = hash.Hash (ConstGeral_avd);
				hash = hash.Hash (Consulta_avd);
				hash = hash.Hash (RemoverEspacoPasta_avd);
				hash = hash.Hash (RemoverEspacoArquivo_avd);
				hash = hash.Hash (SeparadorArquivo_adv);
				hash = hash.Hash (ColunasBd_avd);
				return hash;
			}
			public override bool Equals(object obj)
			{
			return Equals(obj as IArquivoVinculadoDefinicao);
			}

		/// <summary>
		/// Two definitions are equal only when every field hashed in GetHashCode matches. A null or
		/// an object of another type gives false.
		/// </summary>
		public bool Equals(IArquivoVinculadoDefinicao other)
		{
			if (other == null)
			{
				return false;
			}
				
			// Strings are compared with ==, which is ordinal and case-sensitive, so "A" and "a"
			// make two definitions unequal.
			return Num_avd == other.Num_avd
				&& ConstGeral_avd == other.ConstGeral_avd
				&& Consulta_avd == other.Consulta_avd
				&& RemoverEspacoPasta_avd == other.RemoverEspacoPasta_avd
				&& RemoverEspacoArquivo_avd == other.RemoverEspacoArquivo_avd
				&& SeparadorArquivo_adv == other.SeparadorArquivo_adv
				&& ColunasBd_avd == other.ColunasBd_avd;
		}
	
		/// <summary>
		/// Each entry after the first is preceded by a comma, and the booleans and char are
		/// quoted.
		/// </summary>
		public override string ToString ()
		{
			StringBuilder pStr = new StringBuilder();
			// Num_avd 2, flags true and false, separator ';' and empty strings give
			// {"Num_avd":2,"ConstGeral_avd":"","Consulta_avd":"","RemoverEspacoPasta_avd":"True","RemoverEspacoArquivo_avd":"False","SeparadorArquivo_adv":";","ColunasBd_avd":""}.
			pStr.Append ("{")
				.AppendFormat("\"Num_avd\":{0}", Num_avd)
				.AppendFormat(",\"ConstGeral_avd\":\"{0}\"", ConstGeral_avd)
				.AppendFormat(",\"Consulta_avd\":\"{0}\"", Consulta_avd)
				.AppendFormat(",\"RemoverEspacoPasta_avd\":\"{0}\"", RemoverEspacoPasta_avd)
				.AppendFormat(",\"RemoverEspacoArquivo_avd\":\"{0}\"", RemoverEspacoArquivo_avd)
				.AppendFormat(",\"SeparadorArquivo_adv\":\"{0}\"", SeparadorArquivo_adv)
				.AppendFormat(",\"ColunasBd_avd\":\"{0}\"", ColunasBd_avd)
				.Append ("}");
			return pStr.ToString ();
		}
	}
}
