/*
 * Represents one ArquivoCategoriaGrupos row, keyed by Num_acg and carrying a name. Equality and
 * hashing both use the key and the name, and ToString writes the two values as brace-delimited
 * text.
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
	[Table("ArquivoCategoriaGrupos")]
	public class ArquivoCategoriaGrupos : IArquivoCategoriaGrupos
	{
		[DataMember (Name = "Num_acg")]
		[Key]
		public int Num_acg { get; set;}
		[DataMember (Name = "Nome_acg")]
		public string Nome_acg { get; set;}

			public override int GetHashCode()
			{
				var hash = HashCode.Start;
				hash = hash.Hash (Num_acg);
				hash = hash.Hash (Nome_acg);
				return hash;
			}
			public override bool Equals(object obj)
			{
			return Equals(obj as IArquivoCategoriaGrupos);
			}

		/// <summary>
		/// Equality compares the key and the name, and null is never equal.
		/// </summary>
		public bool Equals(IArquivoCategoriaGrupos other)
		{
			if (other == null)
			{
				return false;
			}
				
			// The string == operator compares ordinally, and two null names count as equal.
			return Num_acg == other.Num_acg && Nome_acg == other.Nome_acg;
		}
	
		public override string ToString ()
		{
			StringBuilder pStr = new StringBuilder();
			// The comma ends this first entry, so Num_acg 4 with Nome_acg Contratos gives
			// {"Num_int":4,"Nome_int":"Contratos"}.
			pStr.Append ("{")
				.AppendFormat("\"Num_int\":{0},", Num_acg)
				.AppendFormat("\"Nome_int\":\"{0}\"", Nome_acg)
				.Append ("}");
			return pStr.ToString ();
		}
	}
}
