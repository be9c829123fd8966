using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
	/// <summary>
	/// Generated from [CategoriasDeMovFin] Table.
	/// </summary>
	[DataContract]
	[Table("CategoriasDeMovFin")]
	public class CategoriasDeMovFin : Talledex.UAU.Dal.Interfaces.Entity.ICategoriasDeMovFin
	{
		/// <summary>
		/// Código da Categoria
		/// </summary>
		[DataMember (Name = "Codigo_cmf")]
		[ExplicitKey]
		public string Codigo_cmf { get; set;}

		/// <summary>
		/// Descrição
		/// </summary>
		[DataMember (Name = "Desc_cmf")]
		public string Desc_cmf { get; set;}

		/// <summary>
		/// 1 - Ativa / 0 - Inativa
		/// </summary>
		[DataMember (Name = "AtInat_cmf")]
		public byte AtInat_cmf { get; set;}

		/// <summary>
		/// Quantidade de anexos
		/// </summary>
		[DataMember (Name = "Anexos_cmf")]
		public byte? Anexos_cmf { get; set;}

		#region Override Methods
			
			/// <summary>
			/// Includes the attachment count, so adding an attachment changes the hash.
			/// </summary>
			public override int GetHashCode()
			{
				var hash = HashCode.Start;
				hash = hash.Hash (Codigo_cmf);
				hash = hash.Hash (Desc_cmf);
				hash = hash.Hash (AtInat_cmf);
				hash = hash.Hash (Anexos_cmf);
				return hash;
			}

			/// <summary>
			/// Objects that are not ICategoriasDeMovFin compare unequal.
			/// </summary>
			public override bool Equals(object obj)
			{
				return Equals(obj as Talledex.UAU.Dal.Interfaces.Entity.ICategoriasDeMovFin);
			}

			/// <summary>
			/// Equal when code, description, status and attachments all match.
			/// </summary>
			public bool Equals(Talledex.UAU.Dal.Interfaces.Entity.ICategoriasDeMovFin other)
			{
				if (other == null)
				{
					return false;
				}
				
				return Codigo_cmf == other.Codigo_cmf
					&& Desc_cmf == other.Desc_cmf
					&& AtInat_cmf == other.AtInat_cmf
					&& Anexos_cmf == other.Anexos_cmf;
			}
			
			#endregion
	}
}
