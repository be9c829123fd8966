/*
 * Holds one record mapped to the ContasReceber table: a seven-part explicit key followed by many
 * data columns, annotated for the data layer's attribute-based mapping and for DataContract
 * serialisation. The class has no logic apart from value equality. GetHashCode folds every
 * property through the HashCode helper in declaration order, and Equals compares the same
 * properties against another ContasReceberHist in that same order. Callers set the properties
 * directly, and the class checks none of them, so zeros, nulls and DateTime.MinValue take part in
 * equality exactly like any other value.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;
using Talledex.UAU.Helpers.Estruturas;
using Talledex.UAU.Dal.Interfaces;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Serialised field names are fixed by each DataMember Name, so renaming a property does not
    /// change the exchanged contract unless the Name changes too.
    /// </summary>
    [DataContract]
    [Table("ContasReceber")]
    public class ContasReceberHist : IContasReceberHist, IEquatable<IContasReceberHist>
    {
        /// <summary>
        /// This and the six key properties below together form the composite key. Each is marked
        /// explicit, so the record carries its own key values instead of having them generated.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumVhist_prc")]
        public int NumVhist_prc { get; set; }

        /// <summary>
        /// Key parts typed int have no null state. An unset value is therefore 0, and that 0 takes
        /// part in the key, the hash and Equals as a real number.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumParc_Prc")]
        public int NumParc_Prc { get; set; }

        /// <summary>
        /// String key parts compare by exact text, so a differing case or trailing space identifies
        /// another row.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Tipo_Prc")]
        public string Tipo_Prc { get; set; }

        /// <summary>
        /// A key part like the others. Two records that differ only here are different rows and
        /// compare unequal.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumParcGer_Prc")]
        public int NumParcGer_Prc { get; set; }

        /// <summary>
        /// This key part is a short, so it only holds -32768 to 32767. Narrowing a larger int into
        /// it needs an explicit cast, which wraps in an unchecked context: (short)40000 gives
        /// -25536.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Empresa_prc")]
        public short Empresa_prc { get; set; }

        /// <summary>
        /// With string ==, null and "" are different values: null == "" is false. A record with
        /// Obra_Prc unset does not equal one holding an empty string.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Obra_Prc")]
        public string Obra_Prc { get; set; }

        /// <summary>
        /// This is the seventh and last key part. All seven key properties come first in both the
        /// hash chain and the Equals chain, so records with different keys usually stop being
        /// compared at the start.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumVend_prc")]
        public int NumVend_prc { get; set; }

        /// <summary>
        /// Non-nullable dates and numbers hold their type default when not set, such as
        /// DateTime.MinValue or zero. That default is then hashed and written like any real value.
        /// </summary>
        [DataMember(Name = "Data_Prc")]
        public DateTime Data_Prc { get; set; }

        /// <summary>
        /// Nullable amounts keep "not set" apart from zero. Equality depends on that difference,
        /// since null and 0 hash separately.
        /// </summary>
        [DataMember(Name = "Valor_Prc")]
        public decimal? Valor_Prc { get; set; }

        /// <summary>
        /// A non-nullable short, so an unset status reads as 0 and is compared as 0.
        /// </summary>
        [DataMember(Name = "Status_Prc")]
        public short Status_Prc { get; set; }

        /// <summary>
        /// The nullable short uses lifted ==. Null equals only null, and null against 0 is false.
        /// </summary>
        [DataMember(Name = "EmBanco_Prc")]
        public short? EmBanco_Prc { get; set; }

        /// <summary>
        /// A non-nullable int, so an unset value is 0 and cannot be told apart from a stored 0.
        /// </summary>
        [DataMember(Name = "Origem_Prc")]
        public int Origem_Prc { get; set; }

        [DataMember(Name = "Cliente_Prc")]
        public int Cliente_Prc { get; set; }

        /// <summary>
        /// DateTime == compares ticks only and ignores Kind. A Utc value and a Local value with the
        /// same ticks are equal here, even though they mean different instants.
        /// </summary>
        [DataMember(Name = "DataPror_Prc")]
        public DateTime DataPror_Prc { get; set; }

        /// <summary>
        /// Decimal == ignores trailing zeros: 2.5m == 2.50m is true. Two records whose amounts
        /// differ only in scale pass this comparison.
        /// </summary>
        [DataMember(Name = "JurosParc_Prc")]
        public decimal? JurosParc_Prc { get; set; }

        [DataMember(Name = "ComoParc_Prc")]
        public string ComoParc_Prc { get; set; }

        [DataMember(Name = "IdxReaj_Prc")]
        public string IdxReaj_Prc { get; set; }

        [DataMember(Name = "AmortParc_Prc")]
        public short AmortParc_Prc { get; set; }

        [DataMember(Name = "BegEndParc_Prc")]
        public short BegEndParc_Prc { get; set; }

        /// <summary>
        /// Non-nullable date. An unset value is DateTime.MinValue, and it equals only another
        /// MinValue.
        /// </summary>
        [DataMember(Name = "DtIdxParc_Prc")]
        public DateTime DtIdxParc_Prc { get; set; }

        [DataMember(Name = "DtJurParc_Prc")]
        public DateTime DtJurParc_Prc { get; set; }

        [DataMember(Name = "Cap_Prc")]
        public string Cap_Prc { get; set; }

        [DataMember(Name = "TotParc_Prc")]
        public short TotParc_Prc { get; set; }

        [DataMember(Name = "DtParc_Prc")]
        public DateTime DtParc_Prc { get; set; }

        /// <summary>
        /// Nullable amount. Null and 0m are unequal under lifted ==, so a record with no residual
        /// value does not match one with a residual of zero.
        /// </summary>
        [DataMember(Name = "ValorResiduo_Prc")]
        public decimal? ValorResiduo_Prc { get; set; }

        [DataMember(Name = "GrupoIdx_Prc")]
        public short GrupoIdx_Prc { get; set; }

        [DataMember(Name = "GrupoParc_Prc")]
        public short GrupoParc_Prc { get; set; }

        [DataMember(Name = "StatusCbr_Prc")]
        public string StatusCbr_Prc { get; set; }

        [DataMember(Name = "CapCorrecaoAtr_Prc")]
        public string CapCorrecaoAtr_Prc { get; set; }

        [DataMember(Name = "CapJuros_Prc")]
        public string CapJuros_Prc { get; set; }

        [DataMember(Name = "CapCorrecao_Prc")]
        public string CapCorrecao_Prc { get; set; }

        [DataMember(Name = "CapMulta_Prc")]
        public string CapMulta_Prc { get; set; }

        [DataMember(Name = "CapJurosAtr_Prc")]
        public string CapJurosAtr_Prc { get; set; }

        [DataMember(Name = "CapAcrescimo_Prc")]
        public string CapAcrescimo_Prc { get; set; }

        [DataMember(Name = "CapDesconto_Prc")]
        public string CapDesconto_Prc { get; set; }

        /// <summary>
        /// Nullable short, compared with lifted ==, where two nulls count as equal.
        /// </summary>
        [DataMember(Name = "Anexos_Prc")]
        public short? Anexos_Prc { get; set; }

        [DataMember(Name = "CapDescontoAntec_Prc")]
        public string CapDescontoAntec_Prc { get; set; }

        [DataMember(Name = "CapTaxaBol_prc")]
        public string CapTaxaBol_prc { get; set; }

        /// <summary>
        /// Unlike Valor_Prc, this amount is non-nullable. An unset value is 0m and is
        /// indistinguishable from a fee of zero.
        /// </summary>
        [DataMember(Name = "ValorTaxaBol_prc")]
        public decimal ValorTaxaBol_prc { get; set; }

        /// <summary>
        /// Nullable int. Null means no value and compares equal only to another null.
        /// </summary>
        [DataMember(Name = "NumCtp_prc")]
        public int? NumCtp_prc { get; set; }

        [DataMember(Name = "OrigemCusta_prc")]
        public short? OrigemCusta_prc { get; set; }

        /// <summary>
        /// The Cobrar shorts are compared by exact number. Two records that both hold nonzero
        /// values, such as 1 and 2, are still unequal.
        /// </summary>
        [DataMember(Name = "CobrarMulta_prc")]
        public short CobrarMulta_prc { get; set; }

        [DataMember(Name = "CobrarJurosAtr_prc")]
        public short CobrarJurosAtr_prc { get; set; }

        [DataMember(Name = "CobrarTxAdm_prc")]
        public short CobrarTxAdm_prc { get; set; }

        [DataMember(Name = "CobrarImposto_prc")]
        public short CobrarImposto_prc { get; set; }

        [DataMember(Name = "CobrarCorrecao_prc")]
        public short CobrarCorrecao_prc { get; set; }

        [DataMember(Name = "CobrarCPMF_prc")]
        public short CobrarCPMF_prc { get; set; }

        [DataMember(Name = "RepassarLocador_prc")]
        public short RepassarLocador_prc { get; set; }

        /// <summary>
        /// Non-nullable decimal. An unset value is 0m, and the comparison ignores scale, so 0m
        /// equals 0.00m.
        /// </summary>
        [DataMember(Name = "ValDescontoCusta_prc")]
        public decimal ValDescontoCusta_prc { get; set; }

        [DataMember(Name = "CapDescontoCusta_prc")]
        public string CapDescontoCusta_prc { get; set; }

        /// <summary>
        /// Same rules as ValDescontoCusta_prc: non-nullable, 0m by default, and compared ignoring
        /// trailing zeros.
        /// </summary>
        [DataMember(Name = "ValDescontoImposto_prc")]
        public decimal ValDescontoImposto_prc { get; set; }

        [DataMember(Name = "TotParcGrupo_prc")]
        public short TotParcGrupo_prc { get; set; }

        /// <summary>
        /// Non-nullable, so a record built without this value carries DateTime.MinValue. That
        /// matches another unset record but no real date.
        /// </summary>
        [DataMember(Name = "DataCad_Prc")]
        public DateTime DataCad_Prc { get; set; }

        /// <summary>
        /// Despite its name, this is a short, and it is compared as a plain number with no date
        /// semantics.
        /// </summary>
        [DataMember(Name = "DtJurosComJuros_Prc")]
        public short DtJurosComJuros_Prc { get; set; }

        /// <summary>
        /// A free-text string compared with ordinal ==. Case, trailing spaces and null versus ""
        /// all count as differences.
        /// </summary>
        [DataMember(Name = "Obs_Prc")]
        public string Obs_Prc { get; set; }

        /// <summary>
        /// The nullable date keeps null apart from DateTime.MinValue, and the two compare unequal.
        /// </summary>
        [DataMember(Name = "DataIniPeriodoAluguel_prc")]
        public DateTime? DataIniPeriodoAluguel_prc { get; set; }

        [DataMember(Name = "CapRepasse_Prc")]
        public string CapRepasse_Prc { get; set; }

        /// <summary>
        /// Nullable short. It is hashed and compared on its own, independently of ContaBanco_prc
        /// below.
        /// </summary>
        [DataMember(Name = "NumeroBanco_prc")]
        public short? NumeroBanco_prc { get; set; }

        /// <summary>
        /// A string compared by exact text, so "0123" and "123" are different values.
        /// </summary>
        [DataMember(Name = "ContaBanco_prc")]
        public string ContaBanco_prc { get; set; }

        [DataMember(Name = "NumPcb_prc")]
        public int? NumPcb_prc { get; set; }

        /// <summary>
        /// Nullable date. Null equals only null, and otherwise == compares ticks and ignores Kind.
        /// </summary>
        [DataMember(Name = "DataSegJuros_prc")]
        public DateTime? DataSegJuros_prc { get; set; }

        /// <summary>
        /// Nullable decimal. Null differs from 0m, and non-null values compare ignoring scale, so
        /// 1.0m equals 1.00m.
        /// </summary>
        [DataMember(Name = "PorcSegJuros_prc")]
        public decimal? PorcSegJuros_prc { get; set; }

        /// <summary>
        /// Non-nullable short, 0 when unset, compared by exact value.
        /// </summary>
        [DataMember(Name = "CarenciaAtraso_prc")]
        public short CarenciaAtraso_prc { get; set; }

        /// <summary>
        /// Same rules as CarenciaAtraso_prc, and compared separately from it.
        /// </summary>
        [DataMember(Name = "CarenciaAtrasoCorrecao_prc")]
        public short CarenciaAtrasoCorrecao_prc { get; set; }

        /// <summary>
        /// A short switch, compared by exact numeric value like the other Cobrar fields.
        /// </summary>
        [DataMember(Name = "CobrarJurosProRata_prc")]
        public short CobrarJurosProRata_prc { get; set; }

        /// <summary>
        /// Nullable short. Null and 0 are unequal.
        /// </summary>
        [DataMember(Name = "TipoSeguro_prc")]
        public short? TipoSeguro_prc { get; set; }

        /// <summary>
        /// This is a bool, while the other charging switches are shorts. The serialised form
        /// therefore differs from the flags above.
        /// </summary>
        [DataMember(Name = "CobrarJurosProRataPrimeiroMes_prc")]
        public bool CobrarJurosProRataPrimeiroMes_prc { get; set; }

        /// <summary>
        /// String compared by exact ordinal text, where null and "" differ.
        /// </summary>
        [DataMember(Name = "CapDescontoCondicional_prc")]
        public string CapDescontoCondicional_prc { get; set; }

        /// <summary>
        /// The nullable bool has three states. Null == false is false, so an unset value matches
        /// neither true nor false.
        /// </summary>
        [DataMember(Name = "Renegociada_prc")]
        public bool? Renegociada_prc { get; set; }

        /// <summary>
        /// The last property. It also ends the hash chain and the Equals chain, so any property
        /// added after it must be appended to both.
        /// </summary>
        [DataMember(Name = "NumMdrPreferencial_prc")]
        public int? NumMdrPreferencial_prc { get; set; }

        /// <summary>
        /// Every property is folded into the hash. A property added to the class must also be added
        /// here and to Equals.
        /// Because all the fields are mutable, changing any property after the record is placed in
        /// a hashed set or used as a dictionary key changes its hash, and it will no longer be
        /// found there.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
                        .Hash(NumVhist_prc)
                        .Hash(NumParc_Prc)
                        .Hash(Tipo_Prc)
                        .Hash(NumParcGer_Prc)
                        .Hash(Empresa_prc)
                        .Hash(Obra_Prc)
                        .Hash(NumVend_prc)
                        .Hash(Data_Prc)
                        .Hash(Valor_Prc)
                        .Hash(Status_Prc)
                        .Hash(EmBanco_Prc)
                        .Hash(Origem_Prc)
                        .Hash(Cliente_Prc)
                        .Hash(DataPror_Prc)
                        .Hash(JurosParc_Prc)
                        .Hash(ComoParc_Prc)
                        .Hash(IdxReaj_Prc)
                        .Hash(AmortParc_Prc)
                        .Hash(BegEndParc_Prc)
                        .Hash(DtIdxParc_Prc)
                        .Hash(DtJurParc_Prc)
                        .Hash(Cap_Prc)
                        .Hash(TotParc_Prc)
                        .Hash(DtParc_Prc)
                        .Hash(ValorResiduo_Prc)
                        .Hash(GrupoIdx_Prc)
                        .Hash(GrupoParc_Prc)
                        .Hash(StatusCbr_Prc)
                        .Hash(CapCorrecaoAtr_Prc)
                        .Hash(CapJuros_Prc)
                        .Hash(CapCorrecao_Prc)
                        .Hash(CapMulta_Prc)
                        .Hash(CapJurosAtr_Prc)
                        .Hash(CapAcrescimo_Prc)
                        .Hash(CapDesconto_Prc)
                        .Hash(Anexos_Prc)
                        .Hash(CapDescontoAntec_Prc)
                        .Hash(CapTaxaBol_prc)
                        .Hash(ValorTaxaBol_prc)
                        .Hash(NumCtp_prc)
                        .Hash(OrigemCusta_prc)
                        .Hash(CobrarMulta_prc)
                        .Hash(CobrarJurosAtr_prc)
                        .Hash(CobrarTxAdm_prc)
                        .Hash(CobrarImposto_prc)
                        .Hash(CobrarCorrecao_prc)
                        .Hash(CobrarCPMF_prc)
                        .Hash(RepassarLocador_prc)
                        .Hash(ValDescontoCusta_prc)
                        .Hash(CapDescontoCusta_prc)
                        .Hash(ValDescontoImposto_prc)
                        .Hash(TotParcGrupo_prc)
                        .Hash(DataCad_Prc)
                        .Hash(DtJurosComJuros_Prc)
                        .Hash(Obs_Prc)
                        .Hash(DataIniPeriodoAluguel_prc)
                        .Hash(CapRepasse_Prc)
                        .Hash(NumeroBanco_prc)
                        .Hash(ContaBanco_prc)
                        .Hash(NumPcb_prc)
                        .Hash(DataSegJuros_prc)
                        .Hash(PorcSegJuros_prc)
                        .Hash(CarenciaAtraso_prc)
                        .Hash(CarenciaAtrasoCorrecao_prc)
                        .Hash(CobrarJurosProRata_prc)
                        .Hash(TipoSeguro_prc)
                        .Hash(CobrarJurosProRataPrimeiroMes_prc)
                        .Hash(CapDescontoCondicional_prc)
                        .Hash(Renegociada_prc)
                        .Hash(NumMdrPreferencial_prc);

        /// <summary>
        /// Any object that does not implement IContasReceberHist becomes null through the cast and
        /// so compares unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IContasReceberHist);

        /// <summary>
        /// Equality compares every property of another ContasReceberHist. An instance of another
        /// IContasReceberHist implementation compares unequal.
        /// </summary>
        public bool Equals(IContasReceberHist other)
        {
            // A null argument is never equal. This check also covers the failed cast from
            // Equals(object).
            if (other is null)
                return false;

            // The type test binds o as the concrete class, so the comparison below reads
            // properties straight from ContasReceberHist. An instance of a subclass also passes
            // this test.
            if (!(other is ContasReceberHist o))
                return false;

            // The && chain stops at the first mismatch. For example, two records with equal keys
            // but Tipo_Prc "A" against "a" fail at the third comparison, and nothing after it is
            // evaluated.
            return NumVhist_prc == o.NumVhist_prc && NumParc_Prc == o.NumParc_Prc && Tipo_Prc == o.Tipo_Prc
                && NumParcGer_Prc == o.NumParcGer_Prc && Empresa_prc == o.Empresa_prc && Obra_Prc == o.Obra_Prc
                && NumVend_prc == o.NumVend_prc && Data_Prc == o.Data_Prc && Valor_Prc == o.Valor_Prc
                && Status_Prc == o.Status_Prc && EmBanco_Prc == o.EmBanco_Prc && Origem_Prc == o.Origem_Prc
                && Cliente_Prc == o.Cliente_Prc && DataPror_Prc == o.DataPror_Prc && JurosParc_Prc == o.JurosParc_Prc
                && ComoParc_Prc == o.ComoParc_Prc && IdxReaj_Prc == o.IdxReaj_Prc && AmortParc_Prc == o.AmortParc_Prc
                && BegEndParc_Prc == o.BegEndParc_Prc && DtIdxParc_Prc == o.DtIdxParc_Prc && DtJurParc_Prc == o.DtJurParc_Prc
                && Cap_Prc == o.Cap_Prc && TotParc_Prc == o.TotParc_Prc && DtParc_Prc == o.DtParc_Prc
                && ValorResiduo_Prc == o.ValorResiduo_Prc && GrupoIdx_Prc == o.GrupoIdx_Prc && GrupoParc_Prc == o.GrupoParc_Prc
                && StatusCbr_Prc == o.StatusCbr_Prc && CapCorrecaoAtr_Prc == o.CapCorrecaoAtr_Prc && CapJuros_Prc == o.CapJuros_Prc
                && CapCorrecao_Prc == o.CapCorrecao_Prc && CapMulta_Prc == o.CapMulta_Prc && CapJurosAtr_Prc == o.CapJurosAtr_Prc
                && CapAcrescimo_Prc == o.CapAcrescimo_Prc && CapDesconto_Prc == o.CapDesconto_Prc && Anexos_Prc == o.Anexos_Prc
                && CapDescontoAntec_Prc == o.CapDescontoAntec_Prc && CapTaxaBol_prc == o.CapTaxaBol_prc && ValorTaxaBol_prc == o.ValorTaxaBol_prc
                && NumCtp_prc == o.NumCtp_prc && OrigemCusta_prc == o.OrigemCusta_prc && CobrarMulta_prc == o.CobrarMulta_prc
                && CobrarJurosAtr_prc == o.CobrarJurosAtr_prc && CobrarTxAdm_prc == o.CobrarTxAdm_prc && CobrarImposto_prc == o.CobrarImposto_prc
                && CobrarCorrecao_prc == o.CobrarCorrecao_prc && CobrarCPMF_prc == o.CobrarCPMF_prc && RepassarLocador_prc == o.RepassarLocador_prc
                && ValDescontoCusta_prc == o.ValDescontoCusta_prc && CapDescontoCusta_prc == o.CapDescontoCusta_prc
                && ValDescontoImposto_prc == o.ValDescontoImposto_prc && TotParcGrupo_prc == o.TotParcGrupo_prc && DataCad_Prc == o.DataCad_Prc
                && DtJurosComJuros_Prc == o.DtJurosComJuros_Prc && Obs_Prc == o.Obs_Prc && DataIniPeriodoAluguel_prc == o.DataIniPeriodoAluguel_prc
                && CapRepasse_Prc == o.CapRepasse_Prc && NumeroBanco_prc == o.NumeroBanco_prc && ContaBanco_prc == o.ContaBanco_prc
                && NumPcb_prc == o.NumPcb_prc && DataSegJuros_prc == o.DataSegJuros_prc && PorcSegJuros_prc == o.PorcSegJuros_prc
                && CarenciaAtraso_prc == o.CarenciaAtraso_prc && CarenciaAtrasoCorrecao_prc == o.CarenciaAtrasoCorrecao_prc
                && CobrarJurosProRata_prc == o.CobrarJurosProRata_prc && TipoSeguro_prc == o.TipoSeguro_prc
                && CobrarJurosProRataPrimeiroMes_prc == o.CobrarJurosProRataPrimeiroMes_prc
                && CapDescontoCondicional_prc == o.CapDescontoCondicional_prc && Renegociada_prc == o.Renegociada_prc
                && NumMdrPreferencial_prc == o.NumMdrPreferencial_prc;
        }
    }
}
