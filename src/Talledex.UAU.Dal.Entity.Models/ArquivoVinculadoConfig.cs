/*
 * Holds one ArquivoVinculadoConfig row, keyed by Num_avc, with folder and file key strings, a
 * group number, an identifier and two option flags. GetHashCode and Equals both use all seven
 * properties, while ToString writes only part of them.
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
	[Table("ArquivoVinculadoConfig")]
	public class ArquivoVinculadoConfig : IArquivoVinculadoConfig
	{
		[DataMember (Name = "Num_avc")]
		[Key]
		public int Num_avc { get; set;}
		/// <summary>
		/// These six properties have no DataMember attribute, so only Num_avc is written under
		/// DataContract serialization.
		/// </summary>
		public string ChavePasta_avc { get; set;}
		public string ChaveArquivo_avc { get; set;}
		public int NumAcg_avc { get; set;}
		public string Identificador_avc { get; set;}
		public bool OpcaoPasta_avc { get; set;}
		public bool OpcaoArquivo_avc { get; set;}

			public override int GetHashCode()
			{
				var hash = HashCode.Start;
				hash = hash.Hash (Num_avc);
				hash = hash.Hash (ChavePasta_avc);
				hash = hash.Hash (ChaveArquivo_avc);
				hash = hash.Hash (NumAcg_avc);
				hash = hash.Hash (Identificador_avc);
				hash = hash.Hash (OpcaoPasta_avc);
				hash = hash.Hash (OpcaoArquivo_avc);
				return hash;
			}
			public override bool Equals(object obj)
			{
			return Equals(obj as IArquivoVinculadoConfig);
			}

		/// <summary>
		/// Equal only when all seven fields match, and null is never equal.
		/// </summary>
		public bool Equals(IArquivoVinculadoConfig other)
		{
			if (other == null)
			{
				return false;
			}
				
			return Num_avc == other.Num_avc && ChavePasta_avc == other.ChavePasta_avc && ChaveArquivo_avc == other.ChaveArquivo_avc
				&& NumAcg_avc == other.NumAcg_avc && Identificador_avc == other.Identificador_avc
				&& OpcaoPasta_avc == other.OpcaoPasta_avc && OpcaoArquivo_avc == other.OpcaoArquivo_avc;
		}
	
		public override string ToString ()
		{
			StringBuilder pStr = new StringBuilder();
			// Only the first five properties are written, and OpcaoPasta_avc and OpcaoArquivo_avc
			// are left out. For example, Num_avc 7, NumAcg_avc 3 and empty strings give
			// {"Num_int":7,"Nome_int":"","Descr_int":"","UsrCad_int":3,"DataCad_int":""}.
			pStr.Append ("{")
				.AppendFormat("\"Num_int\":{0}", Num_avc)
				.AppendFormat(",\"Nome_int\":\"{0}\"", ChavePasta_avc)
				.AppendFormat(",\"Descr_int\":\"{0}\"", ChaveArquivo_avc)
				.AppendFormat(",\"UsrCad_int\":{0}", NumAcg_avc)
				.AppendFormat(",\"DataCad_int\":\"{0}\"", Identificador_avc)
				.Append ("}");
			return pStr.ToString ();
		}
	}
}
