/*
 * Maps a row of the ItensVenda table whose key is made of five properties: Empresa_itv,
 * NumVend_Itv, Obra_Itv, Produto_Itv and CodPerson_Itv. Equality and hashing ignore the split
 * between key and value and cover all thirteen properties. Two objects with the same key but a
 * different price or quantity are therefore unequal. Every property is exposed through DataMember
 * under its own name.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    [Table("ItensVenda")]
    public class ItensVenda : IEquatable<IItensVenda>, IItensVenda
    {
		/// <summary>
		/// The five Key properties are declared first, and Equals and GetHashCode visit them in the
		/// same order.
		/// </summary>
		[DataMember(Name ="Empresa_itv")]
		[Key()]
		 public short Empresa_itv { get; set; }

		[DataMember(Name ="NumVend_Itv")]
		[Key()]
		 public int NumVend_Itv { get; set; }

		[DataMember(Name ="Obra_Itv")]
		[Key()]
		 public string Obra_Itv { get; set; }

		[DataMember(Name ="Produto_Itv")]
		[Key()]
		 public int Produto_Itv { get; set; }

		[DataMember(Name ="CodPerson_Itv")]
		[Key()]
		 public int CodPerson_Itv { get; set; }

		[DataMember(Name ="PrecoProc_Itv")]
		 public decimal PrecoProc_Itv { get; set; }

		[DataMember(Name ="Qtde_Itv")]
		 public int Qtde_Itv { get; set; }

		[DataMember(Name ="Contrato_Itv")]
		 public int Contrato_Itv { get; set; }

		[DataMember(Name ="Item_Itv")]
		 public string Item_Itv { get; set; }

		[DataMember(Name ="ValComissaoDir_Itv")]
		 public decimal ValComissaoDir_Itv { get; set; }

		[DataMember(Name ="PorcentComissao_itv")]
		 public decimal PorcentComissao_itv { get; set; }

		[DataMember(Name ="PorcentItem_itv")]
		 public decimal PorcentItem_itv { get; set; }

		[DataMember(Name ="UnicoItemDimob_itv")]
		 public byte UnicoItemDimob_itv { get; set; }

        #region Equals e HashCode
        /// <summary>
        /// Equal when all hashed fields, key and non-key alike, match. Null is never equal.
        /// </summary>
        public bool Equals(IItensVenda other)
        {
            // Decimals compare by numeric value with ==, so PrecoProc_Itv 10.0 and 10.00 are
            // equal. The strings Obra_Itv and Item_Itv compare ordinally and case-sensitively.
            if (other is null)
                return false;
            else
                return Empresa_itv == other.Empresa_itv
                    && NumVend_Itv == other.NumVend_Itv
                    && Obra_Itv == other.Obra_Itv
                    && Produto_Itv == other.Produto_Itv
                    && CodPerson_Itv == other.CodPerson_Itv
                    && PrecoProc_Itv == other.PrecoProc_Itv
                    && Qtde_Itv == other.Qtde_Itv
                    && Contrato_Itv == other.Contrato_Itv
                    && Item_Itv == other.Item_Itv
                    && ValComissaoDir_Itv == other.ValComissaoDir_Itv
                    && PorcentComissao_itv == other.PorcentComissao_itv
                    && PorcentItem_itv == other.PorcentItem_itv
                    && UnicoItemDimob_itv == other.UnicoItemDimob_itv;
        }

        /// <summary>
        /// Objects of any type that does not implement IItensVenda, and null, become null through
        /// 'as' and compare unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IItensVenda);

        public override int GetHashCode()
        {
            // All thirteen properties feed the hash. Because every one of them is settable, an
            // instance used as a dictionary key or set member must not be changed while stored, or
            // later lookups will hash it differently.
            HashCode hashCode = HashCode.Start;

            hashCode = hashCode.Hash<short>(Empresa_itv);
            hashCode = hashCode.Hash<int>(NumVend_Itv);
            hashCode = hashCode.Hash<string>(Obra_Itv);
            hashCode = hashCode.Hash<int>(Produto_Itv);
            hashCode = hashCode.Hash<int>(CodPerson_Itv);
            hashCode = hashCode.Hash<decimal>(PrecoProc_Itv);
            hashCode = hashCode.Hash<int>(Qtde_Itv);
            hashCode = hashCode.Hash<int>(Contrato_Itv);
            hashCode = hashCode.Hash<string>(Item_Itv);
            hashCode = hashCode.Hash<decimal>(ValComissaoDir_Itv);
            hashCode = hashCode.Hash<decimal>(PorcentComissao_itv);
            hashCode = hashCode.Hash<decimal>(PorcentItem_itv);
            hashCode = hashCode.Hash<byte>(UnicoItemDimob_itv);

            return hashCode;
        }
        #endregion
    }
}
