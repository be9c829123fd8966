/*
 * Holds one ArquivoVinculado row, with nine properties for an identifier, company, path,
 * registering user and date, origin, category number and a compressed flag. GetHashCode folds all
 * nine properties, and Equals compares the same nine, so hashing and equality agree. ToString
 * writes them in declaration order.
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
	[Table("ArquivoVinculado")]
	public class ArquivoVinculado : IArquivoVinculado
	{
		/// <summary>
		/// None of these properties carries DataMember or Key, so DataContract serialization writes
		/// none of them and no key is marked for the Dapper attributes.
		/// </summary>
		public int Num_arq { get; set;}
		public string Identificador_arq { get; set;}
		public Int16 Empresa_arq { get; set;}
		public string Caminho_arq { get; set;}
		public string UsrCad_arq { get; set;}
		public DateTime DataCad_arq { get; set;}
		public Byte Origem_arq { get; set;}
		public int NumArc_arq { get; set;}
		public bool Compactado_arq { get; set;}

			public override int GetHashCode()
			{
				var hash = HashCode.Start;
				hash = hash.Hash (Num_arq);
				hash = hash.Hash (Identificador_arq);
				hash = hash.Hash (Empresa_arq);
				hash = hash.Hash (Caminho_arq);
				hash = hash.Hash (UsrCad_arq);
				// DataCad_arq takes part as a full DateTime, so two values that differ only in
				// ticks change the hash and make Equals return false.
				hash = hash.Hash (DataCad_arq);
				hash = hash.Hash (Origem_arq);
				hash = hash.Hash (NumArc_arq);
				hash = hash.Hash (Compactado_arq);
				return hash;
			}
			public override bool Equals(object obj)
			{
			return Equals(obj as IArquivoVinculado);
			}

		/// <summary>
		/// Compares every field folded above, so equality follows all of them.
		/// </summary>
		public bool Equals(IArquivoVinculado other)
		{
			if (other == null)
			{
				return false;
			}
				
			return Num_arq == other.Num_arq && Identificador_arq == other.Identificador_arq && Empresa_arq == other.Empresa_arq
				&& Caminho_arq == other.Caminho_arq && UsrCad_arq == other.UsrCad_arq && DataCad_arq == other.DataCad_arq
				&& Origem_arq == other.Origem_arq && NumArc_arq == other.NumArc_arq && Compactado_arq == other.Compactado_arq;
		}
	
		/// <summary>
		/// Labels are positional and do not match the properties, except NumArc_arq.
		/// </summary>
		public override string ToString ()
		{
			StringBuilder pStr = new StringBuilder();
			pStr.Append ("{")
				.AppendFormat("\"Num_int\":{0}", Num_arq)
				.AppendFormat(",\"Nome_int\":\"{0}\"", Identificador_arq)
				.AppendFormat(",\"Descr_int\":{0}", Empresa_arq)
				.AppendFormat(",\"UsrCad_int\":\"{0}\"", Caminho_arq)
				.AppendFormat(",\"DataCad_int\":\"{0}\"", UsrCad_arq)
				.AppendFormat(",\"UsrAlt_int\":\"{0}\"", DataCad_arq)
				.AppendFormat(",\"DataAlt_int\":{0}", Origem_arq)
				.AppendFormat(",\"NumArc_arq\":{0}", NumArc_arq)
				.AppendFormat(",\"Ativo_int\":{0}", Compactado_arq.ToString())
				.Append ("}");
			return pStr.ToString ();
		}
	}
}
