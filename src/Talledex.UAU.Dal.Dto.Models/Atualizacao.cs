/*
 * Holds two installment records, overdue and received, as mutable property bags that implement
 * their DTO interfaces and IDataBase. Each class defines value equality. Equals(object) narrows
 * the argument to the matching interface, and instances of the same class are compared property by
 * property. GetHashCode folds a fixed set of properties through the HashCode helper from
 * Helpers.Estruturas and casts the result to int. Both classes hash the same eight property names
 * in the same order.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// PARCELAS VENCIDAS 
    /// </summary>
    public class ParcelasVencidasDto : IEquatable<IParcelasVencidasDto>, IParcelasVencidasDto, IDataBase
    {
        public int Empresa { get; set; }

        public string Obra { get; set; }

        public int Venda { get; set; }

        /// <summary>
        /// Declared long here, while the received-installment class declares Mapa as int.
        /// </summary>
        public long Mapa { get; set; }

        public decimal Juros { get; set; }

        public decimal Correcao { get; set; }

        public decimal ValorPresenteParcela { get; set; }

        public decimal ValorCorrigido { get; set; }

        #region Igualdade

        public override bool Equals(object obj)
        {
            // The as cast yields null for objects that do not implement IParcelasVencidasDto, so
            // they compare unequal through the null check that follows.
            return Equals(obj as IParcelasVencidasDto);
        }

        public bool Equals(IParcelasVencidasDto other)
        {
            if (other is null)
            {
                return false;
            }
            // Instances of this type are compared field by field; other implementations are
            // compared through their hash values.
            if (other is ParcelasVencidasDto o)
            {
                // String == compares by value and treats two nulls as equal; decimal == compares
                // numeric value, so 1.0m and 1.00m match.
                return Empresa == o.Empresa && Obra == o.Obra && Venda == o.Venda && Mapa == o.Mapa
                    && Juros == o.Juros && Correcao == o.Correcao
                    && ValorPresenteParcela == o.ValorPresenteParcela && ValorCorrigido == o.ValorCorrigido;
            }
            return GetHashCode() == other.GetHashCode();
        }

        public override int GetHashCode()
        {
            // Properties are fed alphabetically by name rather than in declaration order; every
            // property compared in Equals for same-class instances is also hashed, so equal
            // instances hash alike.
            var hash = HashCode.Start;

            hash = hash.Hash(Correcao);
            hash = hash.Hash(Empresa);
            hash = hash.Hash(Juros);
            hash = hash.Hash(Mapa);
            hash = hash.Hash(Obra);
            hash = hash.Hash(ValorCorrigido);
            hash = hash.Hash(ValorPresenteParcela);
            hash = hash.Hash(Venda);

            return (int)hash;
        }
        #endregion Igualdade
    }

    /// <summary>
    /// PARCELAS RECEBIDAS 
    /// </summary>
    public class ParcelasRecebidasDto : IEquatable<IParcelasRecebidasDto>, IParcelasRecebidasDto, IDataBase
    {
        /// <summary>
        /// Hashing uses only the eight properties shared with ParcelasVencidasDto.
        /// </summary>
        public int Empresa { get; set; }

        public string Obra { get; set; }

        public int Venda { get; set; }

        /// <summary>
        /// Declared int, unlike the long Mapa of ParcelasVencidasDto.
        /// </summary>
        public int Mapa { get; set; }

        public decimal Juros { get; set; }

        public decimal Correcao { get; set; }

        public decimal ValorPresenteParcela { get; set; }

        public decimal ValorCorrigido { get; set; }

        /// <summary>
        /// ReferenciaExterna, Parcela, TipoParcela and IdUnicoParcelaCerc are not part of the hash.
        /// ReferenciaExterna, Parcela and TipoParcela are still compared by Equals.
        /// </summary>
        public string ReferenciaExterna { get; set; }

        public int Parcela { get; set; }

        public string TipoParcela { get; set; }

        /// <summary>
        /// Two instances that differ only in this value are equal and share a hash.
        /// </summary>
        public string IdUnicoParcelaCerc { get; set; }

        #region Igualdade

        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelasRecebidasDto);
        }

        public bool Equals(IParcelasRecebidasDto other)
        {
            if (other is null)
            {
                return false;
            }
            // Same-class instances also compare ReferenciaExterna, Parcela and TipoParcela, which
            // the hash leaves out, so records differing only there are unequal yet hash alike.
            if (other is ParcelasRecebidasDto o)
            {
                return Empresa == o.Empresa && Obra == o.Obra && Venda == o.Venda && Mapa == o.Mapa
                    && Juros == o.Juros && Correcao == o.Correcao
                    && ValorPresenteParcela == o.ValorPresenteParcela && ValorCorrigido == o.ValorCorrigido
                    && ReferenciaExterna == o.ReferenciaExterna && Parcela == o.Parcela
                    && TipoParcela == o.TipoParcela;
            }
            return GetHashCode() == other.GetHashCode();
        }

        public override int GetHashCode()
        {
            var hash = HashCode.Start;

            hash = hash.Hash(Correcao);
            hash = hash.Hash(Empresa);
            hash = hash.Hash(Juros);
            hash = hash.Hash(Mapa);
            hash = hash.Hash(Obra);
            hash = hash.Hash(ValorCorrigido);
            hash = hash.Hash(ValorPresenteParcela);
            hash = hash.Hash(Venda);

            return (int)hash;
        }
        #endregion Igualdade
    }
}
