/*
 * Represents one ArquivoCategoria row, keyed by Num_arc, with value equality over its three
 * properties. GetHashCode and both Equals overloads use the same fields, so equal instances also
 * hash alike, and ToString renders the values as brace-delimited key/value text.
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
	[Table("ArquivoCategoria")]
	public class ArquivoCategoria : IArquivoCategoria
	{
		[DataMember (Name = "Num_arc")]
		[Key]
		public int Num_arc { get; set;}
		[DataMember (Name = "Nome_arc")]
		public string Nome_arc { get; set;}
		[DataMember (Name = "NumGru_arc")]
		public int NumGru_arc { get; set;}

			public override int GetHashCode()
			{
				// Each Hash call folds one field into the value started from HashCode.Start, and
				// the result is reassigned each time. Keep this field list in step with Equals.
				var hash = HashCode.Start;
				hash = hash.Hash (Num_arc);
				hash = hash.Hash (Nome_arc);
				hash = hash.Hash (NumGru_arc);
				return hash;
			}
			public override bool Equals(object obj)
			{
			// The as-cast turns any object that does not implement IArquivoCategoria into null,
			// which the typed overload then rejects.
			return Equals(obj as IArquivoCategoria);
			}

		/// <summary>
		/// Two ArquivoCategoria instances count as equal only when all their fields match; other
		/// implementations are compared by hash code. A null or a non-IArquivoCategoria object is
		/// never equal.
		/// </summary>
		public bool Equals(IArquivoCategoria other)
		{
			if (other == null)
			{
				return false;
			}
				
			var o = other as ArquivoCategoria;
			if (o != null)
			{
				return Num_arc == o.Num_arc && string.Equals(Nome_arc, o.Nome_arc) && NumGru_arc == o.NumGru_arc;
			}
			// For an implementation other than this class, the result depends on that object's own
			// GetHashCode.
			return this.GetHashCode() == other.GetHashCode();
		}
	
		public override string ToString ()
		{
			StringBuilder pStr = new StringBuilder();
			// With Num_arc 5, Nome_arc Docs and NumGru_arc 2, this produces
			// {"Num_int":5,"Nome_int":"Docs","Ativo_int":2}.
			pStr.Append ("{")
				.AppendFormat("\"Num_int\":{0}", Num_arc)
				.AppendFormat(",\"Nome_int\":\"{0}\"", Nome_arc)
				.AppendFormat(",\"Ativo_int\":{0}", NumGru_arc)
				.Append ("}");
			return pStr.ToString ();
		}
	}
}
