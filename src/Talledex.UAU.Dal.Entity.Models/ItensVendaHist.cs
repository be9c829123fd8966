/*
 * Maps a row of the ItensVendaHist table, keyed by six properties from Empresa_Itvh through
 * CodPerson_Itvh. ValProd_Itvh, QtdeProd_Itvh and Contrato_Itvh are nullable, so a database null
 * can be held apart from zero. Equality and hashing run over all fourteen properties, key and
 * value alike. Every property is exposed through DataMember under its own name.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    [Table("ItensVendaHist")]
    public class ItensVendaHist : IEquatable<IItensVendaHist>, IItensVendaHist
    {
		/// <summary>
		/// Obra_Itvh is the second key property here, after Empresa_Itvh. Equals and GetHashCode
		/// both follow this declaration order.
		/// </summary>
		[DataMember(Name ="Empresa_Itvh")]
		[Key()]
		 public short Empresa_Itvh { get; set; }

		[DataMember(Name ="Obra_Itvh")]
		[Key()]
		 public string Obra_Itvh { get; set; }

		[DataMember(Name ="NumVend_Itvh")]
		[Key()]
		 public int NumVend_Itvh { get; set; }

		[DataMember(Name ="NumVhist_Itvh")]
		[Key()]
		 public int NumVhist_Itvh { get; set; }

		[DataMember(Name ="NumProdPsc_itvh")]
		[Key()]
		 public int NumProdPsc_itvh { get; set; }

		[DataMember(Name ="CodPerson_Itvh")]
		[Key()]
		 public int CodPerson_Itvh { get; set; }

		/// <summary>
		/// Nullable: null here means no value and is a different state from 0.
		/// </summary>
		[DataMember(Name ="ValProd_Itvh")]
		 public decimal? ValProd_Itvh { get; set; }

		[DataMember(Name ="QtdeProd_Itvh")]
		 public decimal? QtdeProd_Itvh { get; set; }

		[DataMember(Name ="Contrato_Itvh")]
		 public int? Contrato_Itvh { get; set; }

		[DataMember(Name ="Item_Itvh")]
		 public string Item_Itvh { get; set; }

		[DataMember(Name ="ValComissaoDir_Itvh")]
		 public decimal ValComissaoDir_Itvh { get; set; }

		[DataMember(Name ="PorcentComissao_itvh")]
		 public decimal PorcentComissao_itvh { get; set; }

		[DataMember(Name ="PorcentItem_itvh")]
		 public decimal PorcentItem_itvh { get; set; }

		[DataMember(Name ="UnicoItemDimob_itvh")]
		 public byte UnicoItemDimob_itvh { get; set; }


        #region Equals e HashCode
        /// <summary>
        /// Equal when all fourteen hashed fields match. Null is never equal.
        /// </summary>
        public bool Equals(IItensVendaHist other)
        {
            // Nullable fields use lifted ==. Two nulls are equal, while null against any value, 0
            // included, is unequal: ValProd_Itvh null against 0 gives false, so the whole Equals
            // is false.
            if (other is null)
                return false;
            else
                return Empresa_Itvh == other.Empresa_Itvh
                    && Obra_Itvh == other.Obra_Itvh
                    && NumVend_Itvh == other.NumVend_Itvh
                    && NumVhist_Itvh == other.NumVhist_Itvh
                    && NumProdPsc_itvh == other.NumProdPsc_itvh
                    && CodPerson_Itvh == other.CodPerson_Itvh
                    && ValProd_Itvh == other.ValProd_Itvh
                    && QtdeProd_Itvh == other.QtdeProd_Itvh
                    && Contrato_Itvh == other.Contrato_Itvh
                    && Item_Itvh == other.Item_Itvh
                    && ValComissaoDir_Itvh == other.ValComissaoDir_Itvh
                    && PorcentComissao_itvh == other.PorcentComissao_itvh
                    && PorcentItem_itvh == other.PorcentItem_itvh
                    && UnicoItemDimob_itvh == other.UnicoItemDimob_itvh;
        }

        /// <summary>
        /// Non-IItensVendaHist arguments and null reach the typed Equals as null and return false.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IItensVendaHist);

        public override int GetHashCode()
        {
            // The three nullable properties are hashed through the nullable generic overloads
            // rather than unwrapped, in the same declaration order as the other eleven properties.
            HashCode hashCode = HashCode.Start;

            hashCode = hashCode.Hash<short>(Empresa_Itvh);
            hashCode = hashCode.Hash<string>(Obra_Itvh);
            hashCode = hashCode.Hash<int>(NumVend_Itvh);
            hashCode = hashCode.Hash<int>(NumVhist_Itvh);
            hashCode = hashCode.Hash<int>(NumProdPsc_itvh);
            hashCode = hashCode.Hash<int>(CodPerson_Itvh);
            hashCode = hashCode.Hash<decimal?>(ValProd_Itvh);
            hashCode = hashCode.Hash<decimal?>(QtdeProd_Itvh);
            hashCode = hashCode.Hash<int?>(Contrato_Itvh);
            hashCode = hashCode.Hash<string>(Item_Itvh);
            hashCode = hashCode.Hash<decimal>(ValComissaoDir_Itvh);
            hashCode = hashCode.Hash<decimal>(PorcentComissao_itvh);
            hashCode = hashCode.Hash<decimal>(PorcentItem_itvh);
            hashCode = hashCode.Hash<byte>(UnicoItemDimob_itvh);

            return hashCode;
        }
        #endregion
    }
}
