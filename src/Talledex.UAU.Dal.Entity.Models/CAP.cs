using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
	/// <summary>
	/// Generated from [CAP] Table.
	/// </summary>
	[DataContract]
	[Table("CAP")]
	public class CAP : Talledex.UAU.Dal.Interfaces.Entity.ICAP
	{
		/// <summary>
		/// Código da Conta
		/// </summary>
		[DataMember (Name = "Codigo_cger")]
		[ExplicitKey]
		public string Codigo_cger { get; set;}

		/// <summary>
		/// Descrição
		/// </summary>
		[DataMember (Name = "Desc_cger")]
		public string Desc_cger { get; set;}

		/// <summary>
		/// 1 - DESPESA / 0 - RECEITA
		/// </summary>
		[DataMember (Name = "TipoCap_Cger")]
		public byte TipoCap_Cger { get; set;}

		/// <summary>
		/// 1 - Ativa / 0 - Inativa
		/// </summary>
		[DataMember (Name = "AtInat_cger")]
		public byte AtInat_cger { get; set;}

		/// <summary>
		/// Quantidade de anexos
		/// </summary>
		[DataMember (Name = "Anexos_Cger")]
		public byte? Anexos_Cger { get; set;}

		#region Override Methods
			
			/// <summary>
			/// TipoCap_Cger and AtInat_cger take part in the hash. Switching between expense and
			/// revenue, or deactivating an account, changes equality.
			/// </summary>
			public override int GetHashCode()
			{
				var hash = HashCode.Start;
				hash = hash.Hash (Codigo_cger);
				hash = hash.Hash (Desc_cger);
				hash = hash.Hash (TipoCap_Cger);
				hash = hash.Hash (AtInat_cger);
				hash = hash.Hash (Anexos_Cger);
				return hash;
			}

			/// <summary>
			/// Casts to ICAP. Any other type becomes null and yields false.
			/// </summary>
			public override bool Equals(object obj)
			{
				return Equals(obj as Talledex.UAU.Dal.Interfaces.Entity.ICAP);
			}

			/// <summary>
			/// Equality compares all five hashed fields, not just the Codigo_cger key.
			/// </summary>
			public bool Equals(Talledex.UAU.Dal.Interfaces.Entity.ICAP other)
			{
				if (other == null)
				{
					return false;
				}
				
				return Codigo_cger == other.Codigo_cger
					&& Desc_cger == other.Desc_cger
					&& TipoCap_Cger == other.TipoCap_Cger
					&& AtInat_cger == other.AtInat_cger
					&& Anexos_Cger == other.Anexos_Cger;
			}
			
			#endregion
	}
}
