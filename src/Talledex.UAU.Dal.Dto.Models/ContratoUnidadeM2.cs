/*
 * Holds a unit's ValorVendaM2 with its product, unit, company and external reference, and gives
 * these five fields value equality. Equals(object) narrows to the typed overload, and GetHashCode
 * hashes the same fields in the same order.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    [DataContract]
    public class ContratoUnidadeM2 : IContratoUnidadeM2
    {
        public string referenciaExterna { get; set; }
        public string Produto { get; set; }
        public string Unidade { get; set; }
        public decimal ValorVendaM2 { get; set; }
        public string Empresa { get; set; }

        #region Implementation of Profile IDataBase

        public override bool Equals(object obj)
        {
            return Equals(obj as IContratoUnidadeM2);
        }

        /// <summary>
        /// Two units are equal when all of their fields are equal.
        /// </summary>
        public bool Equals(IContratoUnidadeM2 other)
        {
            if (other is null)
                return false;
            // decimal == compares numeric value, so 150.0m equals 150.00m; the strings compare
            // ordinally, and two nulls match.
            if (other is ContratoUnidadeM2 o)
                return string.Equals(referenciaExterna, o.referenciaExterna)
                    && string.Equals(Produto, o.Produto)
                    && string.Equals(Unidade, o.Unidade)
                    && ValorVendaM2 == o.ValorVendaM2
                    && string.Equals(Empresa, o.Empresa);
            // Other IContratoUnidadeM2 implementations count as equal whenever their GetHashCode
            // returns the same number as this one.
            return GetHashCode() == other.GetHashCode();
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(referenciaExterna)
                .Hash(Produto)
                .Hash(Unidade)
                .Hash(ValorVendaM2)
                .Hash(Empresa)
                .GetHashCode();
        }

        Type IDataBase.GetType() => GetType();

        #endregion
    }
}
