/*
 * Holds two data-contract models mapped to the VendaCarteiraReceberRecebida and VendaCarteiraVenda
 * tables. Both route Equals(object) through an as-cast to their interface and pair GetHashCode
 * with a typed Equals over the same fields, so they behave consistently as keys in hash-based
 * collections. They differ in what counts as identity. The receivable record ignores its Id_vcr
 * key and matches on six fields, while the sale record includes Id_vcv. Clone on the receivable
 * record yields a property-by-property copy that compares equal to its source.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Every property is read-write, so identity fields can change after construction. An instance
    /// whose Empresa_vcr, Obra_vcr, NumVend_vcr, NumParc_vcr, NumParcGer_vcr or Tipo_vcr changes
    /// while stored in a HashSet or Dictionary stays in its old bucket and can no longer be found.
    /// </summary>
    [Table("VendaCarteiraReceberRecebida")]
    [DataContract]
    public class VendaCarteiraReceberRecebida : IVendaCarteiraReceberRecebida
    {
        /// <summary>
        /// Marked as the key, yet left out of both GetHashCode and Equals. Two rows with different
        /// Id_vcr but the same six identity fields count as the same item.
        /// </summary>
        [Key]
        [DataMember(Name = "Id_vcr")]
        public int Id_vcr { get; set; }

        [DataMember(Name = "Idvc_vcr")]
        public int Idvc_vcr { get; set; }

        [DataMember(Name = "Excluida_vcr")]
        public bool Excluida_vcr { get; set; }

        [DataMember(Name = "Empresa_vcr")]
        public short Empresa_vcr { get; set; }

        [DataMember(Name = "Obra_vcr")]
        public string Obra_vcr { get; set; }

        [DataMember(Name = "NumVend_vcr")]
        public int NumVend_vcr { get; set; }

        [DataMember(Name = "Tipo_vcr")]
        public string Tipo_vcr { get; set; }

        [DataMember(Name = "NumParc_vcr")]
        public int NumParc_vcr { get; set; }

        [DataMember(Name = "NumParcGer_vcr")]
        public int NumParcGer_vcr { get; set; }

        [DataMember(Name = "DataContabil_vcr")]
        public DateTime DataContabil_vcr { get; set; }

        /// <summary>
        /// Nullable, unlike DataContabil_vcr, so an unset value stays null instead of holding
        /// default(DateTime).
        /// </summary>
        [DataMember(Name = "DataEstorno_vcr")]
        public DateTime? DataEstorno_vcr { get; set; }

        /// <summary>
        /// The property name differs from its contract name, so serializers that use the DataMember
        /// name read and write this value as CapPrincipalOriginal_vcr, not Cap_vcr.
        /// </summary>
        [DataMember(Name = "CapPrincipalOriginal_vcr")]
        public string Cap_vcr { get; set; }

        [DataMember(Name = "PadraoCobrancaOriginal_vcr")]
        public int? PadraoCobrancaOriginal_vcr { get; set; }

        [DataMember(Name = "UsrCad_vcr")]
        public string UsrCad_vcr { get; set; }

        [DataMember(Name = "DataCad_vcr")]
        public DateTime DataCad_vcr { get; set; }

        [DataMember(Name = "UsrExclusao_vcr")]
        public string UsrExclusao_vcr { get; set; }

        [DataMember(Name = "TipoExclusao_vcr")]
        public byte? TipoExclusao_vcr { get; set; }

        /// <summary>
        /// Amounts mix nullable and non-nullable decimals. Valor_vcr may be null, while
        /// ValorPrincipalPrice_vcr and the other non-nullable amounts hold 0 when nothing sets
        /// them.
        /// </summary>
        [DataMember(Name = "Valor_vcr")]
        public decimal? Valor_vcr { get; set; }

        [DataMember(Name = "ValorPrincipalPrice_vcr")]
        public decimal ValorPrincipalPrice_vcr { get; set; }

        [DataMember(Name = "CapJuros_vcr")]
        public string CapJuros_vcr { get; set; }

        [DataMember(Name = "VlJurosParc_vcr")]
        public decimal? VlJurosParc_vcr { get; set; }

        [DataMember(Name = "ValorJurosPrice_vcr")]
        public decimal ValorJurosPrice_vcr { get; set; }

        [DataMember(Name = "VlJurosParcEmb_vcr")]
        public decimal VlJurosParcEmb_vcr { get; set; }

        [DataMember(Name = "CapCorrecao_vcr")]
        public string CapCorrecao_vcr { get; set; }

        [DataMember(Name = "VlCorrecao_vcr")]
        public decimal? VlCorrecao_vcr { get; set; }

        [DataMember(Name = "VlCorrecaoEmb_vcr")]
        public decimal? VlCorrecaoEmb_vcr { get; set; }

        [DataMember(Name = "CapMulta_vcr")]
        public string CapMulta_vcr { get; set; }

        [DataMember(Name = "VlMulta_vcr")]
        public decimal? VlMulta_vcr { get; set; }

        [DataMember(Name = "CapJurosAtr_vcr")]
        public string CapJurosAtr_vcr { get; set; }

        [DataMember(Name = "VlJuros_vcr")]
        public decimal? VlJuros_vcr { get; set; }

        [DataMember(Name = "CapCorrecaoAtr_vcr")]
        public string CapCorrecaoAtr_vcr { get; set; }

        [DataMember(Name = "VlCorrecaoAtr_vcr")]
        public decimal VlCorrecaoAtr_vcr { get; set; }

        [DataMember(Name = "CapDescontoAntec_vcr")]
        public string CapDescontoAntec_vcr { get; set; }

        [DataMember(Name = "VlrDescAdiant_vcr")]
        public decimal VlrDescAdiant_vcr { get; set; }

        [DataMember(Name = "CapTaxaBol_vcr")]
        public string CapTaxaBol_vcr { get; set; }

        [DataMember(Name = "VlTaxaBol_vcr")]
        public decimal VlTaxaBol_vcr { get; set; }

        [DataMember(Name = "CapDescontoCusta_vcr")]
        public string CapDescontoCusta_vcr { get; set; }

        [DataMember(Name = "ValDescontoCusta_vcr")]
        public decimal ValDescontoCusta_vcr { get; set; }

        [DataMember(Name = "ValDescontoImposto_vcr")]
        public decimal ValDescontoImposto_vcr { get; set; }

        [DataMember(Name = "CapRepasse_vcr")]
        public string CapRepasse_vcr { get; set; }

        [DataMember(Name = "CapAcrescimo_vcr")]
        public string CapAcrescimo_vcr { get; set; }

        [DataMember(Name = "CapDesconto_vcr")]
        public string CapDesconto_vcr { get; set; }

        [DataMember(Name = "CapDescontoCondicional_vcr")]
        public string CapDescontoCondicional_vcr { get; set; }

        [DataMember(Name = "Data_vcr")]
        public DateTime Data_vcr { get; set; }

        [DataMember(Name = "StatusEnvioParcelaFidc_vcr")]
        public string StatusEnvioParcelaFidc_vcr { get; set; }

        /// <summary>
        /// Hashes only the six identity fields. Equals compares the same six fields, so a change to
        /// this set must be made there too.
        /// </summary>
        public override int GetHashCode()
        {
            // Combines the six fields in the order Equals tests them. Id_vcr, Excluida_vcr, the
            // dates and all amounts stay out, so editing an amount leaves the hash unchanged.
            // Example: Empresa_vcr 1, Obra_vcr "A01", NumVend_vcr 10, NumParc_vcr 3,
            // NumParcGer_vcr 3 and Tipo_vcr "P" hash alike whether Id_vcr is 5 or 9.
            var hash = HashCode.Start
                .Hash(Empresa_vcr)
                .Hash(Obra_vcr)
                .Hash(NumVend_vcr)
                .Hash(NumParc_vcr)
                .Hash(NumParcGer_vcr)
                .Hash(Tipo_vcr);

            return hash;
        }

        public override bool Equals(object obj)
        {
            // The as-cast turns null, or any object that does not implement
            // IVendaCarteiraReceberRecebida, into null, which the typed overload answers with
            // false. Any implementation of the interface can compare equal, not only this class.
            return Equals(obj as IVendaCarteiraReceberRecebida);
        }

        /// <summary>
        /// Equality compares the six identity fields that GetHashCode combines, so two distinct
        /// identities are never treated as equal through a hash collision.
        /// </summary>
        public bool Equals(IVendaCarteiraReceberRecebida other)
        {
            if (other == null)
                return false;

            // String fields use ==, an ordinal case-sensitive comparison under which two nulls
            // match, so Obra_vcr "A01" and "a01" differ. In the hash example, the rows with Id_vcr
            // 5 and 9 compare equal here, so a HashSet keeps only the first one added.
            return Empresa_vcr == other.Empresa_vcr
                && Obra_vcr == other.Obra_vcr
                && NumVend_vcr == other.NumVend_vcr
                && NumParc_vcr == other.NumParc_vcr
                && NumParcGer_vcr == other.NumParcGer_vcr
                && Tipo_vcr == other.Tipo_vcr;
        }

        /// <summary>
        /// Copies every property into a new instance. Strings are shared references, and value and
        /// nullable fields are copied outright. The copy equals and hashes like its source. The
        /// return type is object, so callers cast it, and a property added to the class must be
        /// added here too or the copy keeps its default.
        /// </summary>
        public object Clone()
        {
            return new VendaCarteiraReceberRecebida
            {
                Id_vcr = Id_vcr,
                Idvc_vcr = Idvc_vcr,
                Excluida_vcr = Excluida_vcr,
                Empresa_vcr = Empresa_vcr,
                Obra_vcr = Obra_vcr,
                NumVend_vcr = NumVend_vcr,
                Tipo_vcr = Tipo_vcr,
                NumParc_vcr = NumParc_vcr,
                NumParcGer_vcr = NumParcGer_vcr,
                DataContabil_vcr = DataContabil_vcr,
                DataEstorno_vcr = DataEstorno_vcr,
                Cap_vcr = Cap_vcr,
                PadraoCobrancaOriginal_vcr = PadraoCobrancaOriginal_vcr,
                UsrCad_vcr = UsrCad_vcr,
                DataCad_vcr = DataCad_vcr,
                UsrExclusao_vcr = UsrExclusao_vcr,
                TipoExclusao_vcr = TipoExclusao_vcr,
                Valor_vcr = Valor_vcr,
                ValorPrincipalPrice_vcr = ValorPrincipalPrice_vcr,
                CapJuros_vcr = CapJuros_vcr,
                VlJurosParc_vcr = VlJurosParc_vcr,
                ValorJurosPrice_vcr = ValorJurosPrice_vcr,
                VlJurosParcEmb_vcr = VlJurosParcEmb_vcr,
                CapCorrecao_vcr = CapCorrecao_vcr,
                VlCorrecao_vcr = VlCorrecao_vcr,
                VlCorrecaoEmb_vcr = VlCorrecaoEmb_vcr,
                CapMulta_vcr = CapMulta_vcr,
                VlMulta_vcr = VlMulta_vcr,
                CapJurosAtr_vcr = CapJurosAtr_vcr,
                VlJuros_vcr = VlJuros_vcr,
                CapCorrecaoAtr_vcr = CapCorrecaoAtr_vcr,
                VlCorrecaoAtr_vcr = VlCorrecaoAtr_vcr,
                CapDescontoAntec_vcr = CapDescontoAntec_vcr,
                VlrDescAdiant_vcr = VlrDescAdiant_vcr,
                CapTaxaBol_vcr = CapTaxaBol_vcr,
                VlTaxaBol_vcr = VlTaxaBol_vcr,
                CapDescontoCusta_vcr = CapDescontoCusta_vcr,
                ValDescontoCusta_vcr = ValDescontoCusta_vcr,
                ValDescontoImposto_vcr = ValDescontoImposto_vcr,
                CapRepasse_vcr = CapRepasse_vcr,
                CapAcrescimo_vcr = CapAcrescimo_vcr,
                CapDesconto_vcr = CapDesconto_vcr,
                CapDescontoCondicional_vcr = CapDescontoCondicional_vcr,
                Data_vcr = Data_vcr,
                StatusEnvioParcelaFidc_vcr = StatusEnvioParcelaFidc_vcr
            };
        }

        /// <summary>
        /// The bare GetType resolves to Object.GetType, not to this explicit member, so it returns
        /// the runtime type without recursing.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }

    /// <summary>
    /// Unlike the receivable record, identity here includes the key Id_vcv. Two rows for the same
    /// Empresa_vcv, Obra_vcv and NumVend_vcv but different Id_vcv are distinct.
    /// </summary>
    [Table("VendaCarteiraVenda")]
    [DataContract]
    public class VendaCarteiraVenda : IVendaCarteiraVenda
    {
        [Key]
        [DataMember(Name = "Id_vcv")]
        public int Id_vcv { get; set; }

        [DataMember(Name = "IdVc_vcv")]
        public int IdVc_vcv { get; set; }

        [DataMember(Name = "Empresa_vcv")]
        public short Empresa_vcv { get; set; }

        [DataMember(Name = "Obra_vcv")]
        public string Obra_vcv { get; set; }

        [DataMember(Name = "NumVend_vcv")]
        public int NumVend_vcv { get; set; }

        public override int GetHashCode()
        {
            // Hashes all five properties in the order Equals tests them. Every property is
            // settable, so changing any of them while the instance sits in a hash-based collection
            // strands it under its old hash.
            var hash = HashCode.Start
                .Hash(Id_vcv)
                .Hash(IdVc_vcv)
                .Hash(Empresa_vcv)
                .Hash(Obra_vcv)
                .Hash(NumVend_vcv);

            return hash;
        }

        public override bool Equals(object obj)
        {
            // Null or an object that is not an IVendaCarteiraVenda becomes null through the
            // as-cast and so compares unequal.
            return Equals(obj as IVendaCarteiraVenda);
        }

        /// <summary>
        /// Equality compares the five hashed fields, so different rows never count as equal
        /// through a hash collision.
        /// </summary>
        public bool Equals(IVendaCarteiraVenda other)
        {
            if (other == null)
                return false;

            // Example: with IdVc_vcv 7, Empresa_vcv 1, Obra_vcv "A01" and NumVend_vcv 10, rows
            // with Id_vcv 1 and 2 are unequal solely because of Id_vcv. Obra_vcv uses ordinal
            // case-sensitive comparison.
            return Id_vcv == other.Id_vcv
                && IdVc_vcv == other.IdVc_vcv
                && Empresa_vcv == other.Empresa_vcv
                && Obra_vcv == other.Obra_vcv
                && NumVend_vcv == other.NumVend_vcv;
        }

        /// <summary>
        /// Returns the runtime type through Object.GetType without recursing into this explicit
        /// member.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
