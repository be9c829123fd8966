using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
	/// <summary>
	/// Generated from [Bancos] Table.
	/// </summary>
	[DataContract]
	[Table("Bancos")]
	public class Bancos : Talledex.UAU.Dal.Interfaces.Entity.IBancos
	{
		/// <summary>
		/// Code banco
		/// </summary>
		[DataMember (Name = "Numero_banco")]
		[ExplicitKey]
		public Int16 Numero_banco { get; set;}

		/// <summary>
		/// Name of banco
		/// </summary>
		[DataMember (Name = "Nome_banco")]
		public string Nome_banco { get; set;}

		/// <summary>
		/// Observation
		/// </summary>
		[DataMember (Name = "Obs_banco")]
		public string Obs_banco { get; set;}

		/// <summary>
		/// Char Code
		/// </summary>
		[DataMember (Name = "Digito_banco")]
		public string Digito_banco { get; set;}

		/// <summary>
		/// Attachments quantity
		/// </summary>
		[DataMember (Name = "Anexos_banco")]
		public byte? Anexos_banco { get; set;}
		
		/// <summary>
		/// Serialized like the other columns, and nullable, so null means the row holds no value.
		/// </summary>
		[DataMember (Name = "PrazoCompRec_banco")]
		public byte? PrazoCompRec_banco { get; set;}
			
			#region Override Methods
			
			/// <summary>
			/// Nullable fields are folded as-is, so null and zero in Anexos_banco or
			/// PrazoCompRec_banco may hash differently.
			/// </summary>
			public override int GetHashCode()
			{
				var hash = HashCode.Start;
				hash = hash.Hash (Numero_banco);
				hash = hash.Hash (Nome_banco);
				hash = hash.Hash (Obs_banco);
				hash = hash.Hash (Digito_banco);
				hash = hash.Hash (Anexos_banco);
				hash = hash.Hash (PrazoCompRec_banco);
				return hash;
			}

			/// <summary>
			/// Any IBancos implementation can compare equal, not only Bancos.
			/// </summary>
			public override bool Equals(object obj)
			{
				return Equals(obj as Talledex.UAU.Dal.Interfaces.Entity.IBancos);
			}

			/// <summary>
			/// Compares every field hashed in GetHashCode, so the observation text and attachment
			/// count also decide equality.
			/// </summary>
			public bool Equals(Talledex.UAU.Dal.Interfaces.Entity.IBancos other)
			{
				if (other == null)
				{
					return false;
				}
				
				return Numero_banco == other.Numero_banco
					&& Nome_banco == other.Nome_banco
					&& Obs_banco == other.Obs_banco
					&& Digito_banco == other.Digito_banco
					&& Anexos_banco == other.Anexos_banco
					&& PrazoCompRec_banco == other.PrazoCompRec_banco;
			}
			
			#endregion
			
	}
}
