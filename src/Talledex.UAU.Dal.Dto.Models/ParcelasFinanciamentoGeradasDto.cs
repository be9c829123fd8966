/*
 * Carries one generated financing installment as a flat set of settable properties: keys,
 * descriptions of the company, project and client, dates, the registering user and several
 * amounts. It implements its DTO interface and IDataBase and defines value equality.
 * Equals(object) narrows the argument to the interface, and Equals(interface) compares all 22
 * properties through that interface. GetHashCode feeds the same 22 properties into the HashCode
 * helper in a fixed order, so equal records hash alike.
 */
using Talledex.UAU.Dal;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ParcelasFinanciamentoGeradasDto : IEquatable<IParcelasFinanciamentoGeradasDto>, IParcelasFinanciamentoGeradasDto, IDataBase
    {
        public short Empresa_pfg { get; set; }
        public string descEmpresa { get; set; }
        public string Obra_pfg { get; set; }
        public string descObra { get; set; }
        public int NumVend_pfg { get; set; }
        public int NumParc_pfg { get; set; }
        public int NumParcGer_pfg { get; set; }
        public int cliente { get; set; }
        public string descCliente { get; set; }
        /// <summary>
        /// Competencia_pfg, DataVcto_pfg, DataCad_pfg and DataCalc_pfg are non-nullable, so a new
        /// instance holds DateTime.MinValue until they are set, and two fresh instances compare
        /// equal on them.
        /// </summary>
        public DateTime Competencia_pfg { get; set; }
        public string Tipo_pfg { get; set; }
        public DateTime DataVcto_pfg { get; set; }
        /// <summary>
        /// Decimals compare by numeric value in Equals, so 10.5m and 10.50m are equal.
        /// </summary>
        public decimal ValorParc_pfg { get; set; }
        public DateTime DataCad_pfg { get; set; }
        public DateTime DataCalc_pfg { get; set; }
        public string UsrCad_pfg { get; set; }
        public decimal Valor_Prc { get; set; }
        public decimal ValorReaj { get; set; }
        public decimal ValorFinAtual_pfg { get; set; }
        public decimal ValorCorrecao { get; set; }
        public decimal ValorJurosAtr { get; set; }
        public decimal ValorCorrecaoAtr { get; set; }

        #region Igualdade

        public override bool Equals(object obj)
        {
            // Objects that do not implement the interface become null under as, and so compare
            // unequal.
            return Equals(obj as IParcelasFinanciamentoGeradasDto);
        }

        /// <summary>
        /// Equality compares, field by field, every property hashed in GetHashCode, for this class
        /// and for any other implementation of the interface.
        /// </summary>
        public bool Equals(IParcelasFinanciamentoGeradasDto other)
        {
            if (other is null)
            {
                return false;
            }
            // DateTime == compares ticks only and ignores Kind, so a local and a UTC value with
            // the same ticks match; string == compares by value and treats two nulls as equal.
            return Empresa_pfg == other.Empresa_pfg
                && descEmpresa == other.descEmpresa
                && Obra_pfg == other.Obra_pfg
                && descObra == other.descObra
                && NumVend_pfg == other.NumVend_pfg
                && NumParc_pfg == other.NumParc_pfg
                && NumParcGer_pfg == other.NumParcGer_pfg
                && cliente == other.cliente
                && descCliente == other.descCliente
                && Competencia_pfg == other.Competencia_pfg
                && Tipo_pfg == other.Tipo_pfg
                && DataVcto_pfg == other.DataVcto_pfg
                && ValorParc_pfg == other.ValorParc_pfg
                && DataCad_pfg == other.DataCad_pfg
                && DataCalc_pfg == other.DataCalc_pfg
                && UsrCad_pfg == other.UsrCad_pfg
                && Valor_Prc == other.Valor_Prc
                && ValorReaj == other.ValorReaj
                && ValorFinAtual_pfg == other.ValorFinAtual_pfg
                && ValorCorrecao == other.ValorCorrecao
                && ValorJurosAtr == other.ValorJurosAtr
                && ValorCorrecaoAtr == other.ValorCorrecaoAtr;
        }

        /// <summary>
        /// Every property feeds the hash, in a fixed order. Changing the order or the set of
        /// properties changes the hash values; a property added here must also be compared in
        /// Equals.
        /// </summary>
        public override int GetHashCode()
        {
            // All hashed properties are mutable, so changing one after the instance is stored in a
            // hash-based collection leaves it under its old hash, where lookups no longer find it.
            var hash = HashCode.Start;

            hash = hash.Hash(Empresa_pfg);
            hash = hash.Hash(descEmpresa);
            hash = hash.Hash(Obra_pfg);
            hash = hash.Hash(descObra);
            hash = hash.Hash(NumVend_pfg);
            hash = hash.Hash(NumParc_pfg);
            hash = hash.Hash(NumParcGer_pfg);
            hash = hash.Hash(cliente);
            hash = hash.Hash(descCliente);
            hash = hash.Hash(Competencia_pfg);
            hash = hash.Hash(Tipo_pfg);
            hash = hash.Hash(DataVcto_pfg);
            hash = hash.Hash(ValorParc_pfg);
            hash = hash.Hash(DataCad_pfg);
            hash = hash.Hash(DataCalc_pfg);
            hash = hash.Hash(UsrCad_pfg);
            hash = hash.Hash(Valor_Prc);
            hash = hash.Hash(ValorReaj);
            hash = hash.Hash(ValorFinAtual_pfg);
            hash = hash.Hash(ValorCorrecao);
            hash = hash.Hash(ValorJurosAtr);
            hash = hash.Hash(ValorCorrecaoAtr);

            return (int)hash;
        }

        #endregion Igualdade
    }


}
