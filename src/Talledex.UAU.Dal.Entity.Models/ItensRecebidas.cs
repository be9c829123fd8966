/*
 * Holds one row of the ItensRecebidas table, with a data-contract name for each column, and gives
 * it value equality. Equals compares all thirteen columns against any IItensRecebidas, and
 * GetHashCode feeds the same thirteen columns to the HashCode helper, so equal instances also hash
 * alike.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Row of the ItensRecebidas table. No property carries a key attribute here, unlike
    /// ItensVenda.
    /// </summary>
    [DataContract]
    [Table("ItensRecebidas")]
    public class ItensRecebidas : IEquatable<IItensRecebidas>, IItensRecebidas
    {
		/// <summary>
		/// A short, so company codes outside -32768 to 32767 cannot be held.
		/// </summary>
		[DataMember(Name ="Empresa_itr")]
		 public short Empresa_itr { get; set; }

		[DataMember(Name ="NumVend_Itr")]
		 public int NumVend_Itr { get; set; }

		/// <summary>
		/// String equality is ordinal and case-sensitive, so "OB1" and "ob1" count as different
		/// works, while two nulls count as equal.
		/// </summary>
		[DataMember(Name ="Obra_Itr")]
		 public string Obra_Itr { get; set; }

		[DataMember(Name ="Produto_Itr")]
		 public int Produto_Itr { get; set; }

		[DataMember(Name ="CodPerson_Itr")]
		 public int CodPerson_Itr { get; set; }

		/// <summary>
		/// Price, quantity and contract are nullable here, where ItensVenda uses non-null types.
		/// </summary>
		[DataMember(Name ="PrecoProc_Itr")]
		 public decimal? PrecoProc_Itr { get; set; }

		/// <summary>
		/// The lifted == in Equals gives true when both sides are null and false when only one is,
		/// so a null quantity never equals 0. Non-null decimals compare by value, so 2.5m equals
		/// 2.50m.
		/// </summary>
		[DataMember(Name ="Qtde_Itr")]
		 public decimal? Qtde_Itr { get; set; }

		[DataMember(Name ="Contrato_Itr")]
		 public int? Contrato_Itr { get; set; }

		[DataMember(Name ="Item_Itr")]
		 public string Item_Itr { get; set; }

		[DataMember(Name ="ValComissaoDir_itr")]
		 public decimal ValComissaoDir_itr { get; set; }

		[DataMember(Name ="PorcentComissao_itr")]
		 public decimal PorcentComissao_itr { get; set; }

		[DataMember(Name ="PorcentItem_itr")]
		 public decimal PorcentItem_itr { get; set; }

		[DataMember(Name ="UnicoItemDimob_itr")]
		 public byte UnicoItemDimob_itr { get; set; }

        #region Equals e HashCode
        /// <summary>
        /// Equal when all thirteen hashed fields match. Null is never equal.
        /// </summary>
        public bool Equals(IItensRecebidas other)
        {
            // The null check has to come first, because the comparison chain below reads members
            // of other.
            if (other is null)
                return false;
            else
                return Empresa_itr == other.Empresa_itr
                    && NumVend_Itr == other.NumVend_Itr
                    && Obra_Itr == other.Obra_Itr
                    && Produto_Itr == other.Produto_Itr
                    && CodPerson_Itr == other.CodPerson_Itr
                    && PrecoProc_Itr == other.PrecoProc_Itr
                    && Qtde_Itr == other.Qtde_Itr
                    && Contrato_Itr == other.Contrato_Itr
                    && Item_Itr == other.Item_Itr
                    && ValComissaoDir_itr == other.ValComissaoDir_itr
                    && PorcentComissao_itr == other.PorcentComissao_itr
                    && PorcentItem_itr == other.PorcentItem_itr
                    && UnicoItemDimob_itr == other.UnicoItemDimob_itr;
        }

        /// <summary>
        /// The as-cast turns any object that is not an IItensRecebidas into null, so such objects
        /// are simply unequal rather than causing an exception.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IItensRecebidas);

        /// <summary>
        /// Nullable fields are hashed through their nullable types, so a null column still
        /// contributes to the value.
        /// </summary>
        public override int GetHashCode()
        {
            HashCode hashCode = HashCode.Start;

            // Any field hashed here must also be compared in Equals, or two equal instances could
            // hash differently and break dictionary and set lookups.
            hashCode = hashCode.Hash<short>(Empresa_itr);
            hashCode = hashCode.Hash<int>(NumVend_Itr);
            hashCode = hashCode.Hash<string>(Obra_Itr);
            hashCode = hashCode.Hash<int>(Produto_Itr);
            hashCode = hashCode.Hash<int>(CodPerson_Itr);
            hashCode = hashCode.Hash<decimal?>(PrecoProc_Itr);
            hashCode = hashCode.Hash<decimal?>(Qtde_Itr);
            hashCode = hashCode.Hash<int?>(Contrato_Itr);
            hashCode = hashCode.Hash<string>(Item_Itr);
            hashCode = hashCode.Hash<decimal>(ValComissaoDir_itr);
            hashCode = hashCode.Hash<decimal>(PorcentComissao_itr);
            hashCode = hashCode.Hash<decimal>(PorcentItem_itr);
            hashCode = hashCode.Hash<byte>(UnicoItemDimob_itr);

            // The HashCode value converts implicitly to int here.
            return hashCode;
        }
        #endregion
    }
}
