/*
 * Maps one wide ContasReceber row to a plain object whose properties the data layer fills by
 * column name and which DataContract serialization writes under the same names. Six properties
 * marked ExplicitKey form the composite key, and the rest are data columns. GetHashCode chains
 * every property through the HashCode helper from the Estruturas namespace. Equals(object) casts
 * to IContasReceber and hands off to the typed Equals, which compares the same properties in the
 * same order. Every property has a public setter and feeds the hash, so changing a record after
 * adding it to a hash-based set or dictionary changes its hash there.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// One receivable installment. A row is identified by six columns together: installment number,
    /// type, generated installment number, company, project and sale. Equality, however, compares
    /// every field.
    /// </summary>
    [Table("ContasReceber")]
    [DataContract]
    public class ContasReceber : IEquatable<IContasReceber>, IContasReceber
    {       

        /// <summary>
        /// First of six explicit key parts. A lookup or update needs all six set, not this number
        /// alone.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumParc_Prc")]
        public int NumParc_Prc
        {
            get; set;
        }

        /// <summary>
        /// Second key part. Equals compares it with string ==, which is ordinal and case-sensitive,
        /// so "a" and "A" count as different types in memory.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Tipo_Prc")]
        public string Tipo_Prc
        {
            get; set;
        }

        /// <summary>
        /// Third key part. Two rows can share NumParc_Prc and Tipo_Prc and still be separate rows
        /// when this number differs.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumParcGer_Prc")]
        public int NumParcGer_Prc
        {
            get; set;
        }

        /// <summary>
        /// Company is Int16 here, while ConfigParcelasVendaAuto uses Byte for its company field.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Empresa_prc")]
        public Int16 Empresa_prc
        {
            get; set;
        }

        /// <summary>
        /// Fifth key part. String == treats null and "" as different, so a project left null does
        /// not equal one set to an empty string.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Obra_Prc")]
        public string Obra_Prc
        {
            get; set;
        }

        /// <summary>
        /// Last of the six key parts. Only the combination of all six is meant to identify one
        /// installment.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumVend_prc")]
        public int NumVend_prc
        {
            get; set;
        }

        /// <summary>
        /// Required date, compared with DateTime ==, which looks at ticks only. Two values with the
        /// same ticks but different Kind, for example Local and Utc, count as equal.
        /// </summary>
        [DataMember(Name = "Data_Prc")]
        public DateTime Data_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable amounts: a null value and 0 are different states and hash differently.
        /// </summary>
        [DataMember(Name = "Valor_Prc")]
        public double? Valor_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable byte compared with lifted ==: null equals null, but null against 0 gives false.
        /// </summary>
        [DataMember(Name = "Status_Prc")]
        public byte? Status_Prc
        {
            get; set;
        }

        [DataMember(Name = "EmBanco_Prc")]
        public byte? EmBanco_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable int compared with lifted ==, so a missing origin and origin 0 are unequal.
        /// </summary>
        [DataMember(Name = "Origem_Prc")]
        public int? Origem_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable like Origem_Prc. A record with no client never equals one with a client number,
        /// not even 0.
        /// </summary>
        [DataMember(Name = "Cliente_Prc")]
        public int? Cliente_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable date. Lifted == treats two nulls as equal and a null against any date as
        /// unequal.
        /// </summary>
        [DataMember(Name = "DataPror_Prc")]
        public DateTime? DataPror_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable double compared in Equals with Nullable&lt;double&gt;.Equals. Two NaN values
        /// therefore match, although NaN == NaN would be false.
        /// </summary>
        [DataMember(Name = "JurosParc_Prc")]
        public double? JurosParc_Prc
        {
            get; set;
        }

        /// <summary>
        /// Free-text column compared ordinally, so trailing spaces or a change of case make two
        /// records unequal.
        /// </summary>
        [DataMember(Name = "ComoParc_Prc")]
        public string ComoParc_Prc
        {
            get; set;
        }

        [DataMember(Name = "IdxReaj_Prc")]
        public string IdxReaj_Prc
        {
            get; set;
        }

        [DataMember(Name = "AmortParc_Prc")]
        public byte? AmortParc_Prc
        {
            get; set;
        }

        [DataMember(Name = "BegEndParc_Prc")]
        public byte? BegEndParc_Prc
        {
            get; set;
        }

        [DataMember(Name = "DtIdxParc_Prc")]
        public DateTime? DtIdxParc_Prc
        {
            get; set;
        }

        /// <summary>
        /// Unlike most dates on this record, this one is not nullable and is always present.
        /// </summary>
        [DataMember(Name = "DtJurParc_Prc")]
        public DateTime DtJurParc_Prc
        {
            get; set;
        }

        [DataMember(Name = "Cap_Prc")]
        public string Cap_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable Int16 total, so a stored count must fit in the range -32768 to 32767.
        /// </summary>
        [DataMember(Name = "TotParc_Prc")]
        public Int16? TotParc_Prc
        {
            get; set;
        }

        [DataMember(Name = "DtParc_Prc")]
        public DateTime? DtParc_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable double, compared with Equals like the other amounts. A null residue and a
        /// residue of 0 do not match.
        /// </summary>
        [DataMember(Name = "ValorResiduo_Prc")]
        public double? ValorResiduo_Prc
        {
            get; set;
        }

        /// <summary>
        /// Non-nullable Int16. A new instance starts at 0, and Equals cannot tell that apart from a
        /// group number that was explicitly set to 0.
        /// </summary>
        [DataMember(Name = "GrupoIdx_Prc")]
        public Int16 GrupoIdx_Prc
        {
            get; set;
        }

        [DataMember(Name = "GrupoParc_Prc")]
        public Int16 GrupoParc_Prc
        {
            get; set;
        }

        [DataMember(Name = "StatusCbr_Prc")]
        public string StatusCbr_Prc
        {
            get; set;
        }

        /// <summary>
        /// This Cap... column and the ones after it are strings compared with ordinal ==, each one
        /// independently, so one differing character in any of them breaks equality.
        /// </summary>
        [DataMember(Name = "CapCorrecaoAtr_Prc")]
        public string CapCorrecaoAtr_Prc
        {
            get; set;
        }

        [DataMember(Name = "CapJuros_Prc")]
        public string CapJuros_Prc
        {
            get; set;
        }

        [DataMember(Name = "CapCorrecao_Prc")]
        public string CapCorrecao_Prc
        {
            get; set;
        }

        [DataMember(Name = "CapMulta_Prc")]
        public string CapMulta_Prc
        {
            get; set;
        }

        [DataMember(Name = "CapJurosAtr_Prc")]
        public string CapJurosAtr_Prc
        {
            get; set;
        }

        [DataMember(Name = "CapAcrescimo_Prc")]
        public string CapAcrescimo_Prc
        {
            get; set;
        }

        [DataMember(Name = "CapDesconto_Prc")]
        public string CapDesconto_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable byte like the other optional flags. Null and 0 stay distinct in both Equals and
        /// the hash.
        /// </summary>
        [DataMember(Name = "Anexos_Prc")]
        public byte? Anexos_Prc
        {
            get; set;
        }

        [DataMember(Name = "CapDescontoAntec_Prc")]
        public string CapDescontoAntec_Prc
        {
            get; set;
        }

        [DataMember(Name = "CapTaxaBol_prc")]
        public string CapTaxaBol_prc
        {
            get; set;
        }

        /// <summary>
        /// Non-nullable double. A missing fee reads as 0 and cannot be told apart from a real zero.
        /// </summary>
        [DataMember(Name = "ValorTaxaBol_prc")]
        public double ValorTaxaBol_prc
        {
            get; set;
        }

        [DataMember(Name = "NumCtp_prc")]
        public int? NumCtp_prc
        {
            get; set;
        }

        [DataMember(Name = "OrigemCusta_prc")]
        public byte? OrigemCusta_prc
        {
            get; set;
        }

        /// <summary>
        /// The Cobrar... flags are non-nullable bytes. Only CobrarJurosProRataPrimeiroMes_prc below
        /// is typed bool.
        /// </summary>
        [DataMember(Name = "CobrarMulta_prc")]
        public byte CobrarMulta_prc
        {
            get; set;
        }

        [DataMember(Name = "CobrarJurosAtr_prc")]
        public byte CobrarJurosAtr_prc
        {
            get; set;
        }

        [DataMember(Name = "CobrarTxAdm_prc")]
        public byte CobrarTxAdm_prc
        {
            get; set;
        }

        [DataMember(Name = "CobrarImposto_prc")]
        public byte CobrarImposto_prc
        {
            get; set;
        }

        [DataMember(Name = "CobrarCorrecao_prc")]
        public byte CobrarCorrecao_prc
        {
            get; set;
        }

        [DataMember(Name = "CobrarCPMF_prc")]
        public byte CobrarCPMF_prc
        {
            get; set;
        }

        [DataMember(Name = "RepassarLocador_prc")]
        public byte RepassarLocador_prc
        {
            get; set;
        }

        /// <summary>
        /// Non-nullable double that Equals compares with double.Equals instead of ==, the same way
        /// as ValDescontoImposto_prc below.
        /// </summary>
        [DataMember(Name = "ValDescontoCusta_prc")]
        public double ValDescontoCusta_prc
        {
            get; set;
        }

        [DataMember(Name = "CapDescontoCusta_prc")]
        public string CapDescontoCusta_prc
        {
            get; set;
        }

        [DataMember(Name = "ValDescontoImposto_prc")]
        public double ValDescontoImposto_prc
        {
            get; set;
        }

        /// <summary>
        /// Non-nullable Int16 group total, separate from the nullable TotParc_Prc above. The two
        /// are compared independently.
        /// </summary>
        [DataMember(Name = "TotParcGrupo_prc")]
        public Int16 TotParcGrupo_prc
        {
            get; set;
        }

        /// <summary>
        /// Required registration date that is part of equality. Two installments that match in
        /// everything but DataCad_Prc compare as different.
        /// </summary>
        [DataMember(Name = "DataCad_Prc")]
        public DateTime DataCad_Prc
        {
            get; set;
        }

        /// <summary>
        /// Typed byte, not DateTime, so it is compared as a number.
        /// </summary>
        [DataMember(Name = "DtJurosComJuros_Prc")]
        public byte DtJurosComJuros_Prc
        {
            get; set;
        }

        /// <summary>
        /// Free-text notes that take part in the hash and in Equals. Editing only the observation
        /// text makes the record unequal to its earlier copy.
        /// </summary>
        [DataMember(Name = "Obs_Prc")]
        public string Obs_Prc
        {
            get; set;
        }

        [DataMember(Name = "DataIniPeriodoAluguel_prc")]
        public DateTime? DataIniPeriodoAluguel_prc
        {
            get; set;
        }

        [DataMember(Name = "CapRepasse_Prc")]
        public string CapRepasse_Prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable Int16 bank number. ContaBanco_prc next to it is a string, so the two are
        /// compared by different rules: lifted numeric == and ordinal string ==.
        /// </summary>
        [DataMember(Name = "NumeroBanco_prc")]
        public Int16? NumeroBanco_prc
        {
            get; set;
        }

        [DataMember(Name = "ContaBanco_prc")]
        public string ContaBanco_prc
        {
            get; set;
        }

        [DataMember(Name = "NumPcb_prc")]
        public int? NumPcb_prc
        {
            get; set;
        }

        [DataMember(Name = "DataSegJuros_prc")]
        public DateTime? DataSegJuros_prc
        {
            get; set;
        }

        /// <summary>
        /// Nullable double percentage, compared with Equals like the other double columns.
        /// </summary>
        [DataMember(Name = "PorcSegJuros_prc")]
        public double? PorcSegJuros_prc
        {
            get; set;
        }

        /// <summary>
        /// Non-nullable Int16, and the same holds for CarenciaAtrasoCorrecao_prc. An unset value
        /// reads as 0 in comparisons.
        /// </summary>
        [DataMember(Name = "CarenciaAtraso_prc")]
        public Int16 CarenciaAtraso_prc
        {
            get; set;
        }

        [DataMember(Name = "CarenciaAtrasoCorrecao_prc")]
        public Int16 CarenciaAtrasoCorrecao_prc
        {
            get; set;
        }

        /// <summary>
        /// Typed Int16 rather than byte, unlike the other Cobrar... flags.
        /// </summary>
        [DataMember(Name = "CobrarJurosProRata_prc")]
        public Int16 CobrarJurosProRata_prc
        {
            get; set;
        }

        [DataMember(Name = "TipoSeguro_prc")]
        public byte? TipoSeguro_prc
        {
            get; set;
        }

        /// <summary>
        /// The only bool flag. It is serialized as true or false rather than as a number.
        /// </summary>
        [DataMember(Name = "CobrarJurosProRataPrimeiroMes_prc")]
        public bool CobrarJurosProRataPrimeiroMes_prc
        {
            get; set;
        }

        [DataMember(Name = "CapDescontoCondicional_prc")]
        public string CapDescontoCondicional_prc
        {
            get; set;
        }

        /// <summary>
        /// Last mapped property, and also last in the hash chain and in Equals. A new column added
        /// after it has to be appended in all three places.
        /// </summary>
        [DataMember(Name = "NumMdrPreferencial_prc")]
        public int? NumMdrPreferencial_prc
        {
            get; set;
        }


        /// <summary>
        /// Covers all mapped properties, including observations and audit date. Any change to any
        /// column therefore changes equality. A property added to the class must be added here and
        /// to Equals, or it is ignored in comparisons.
        /// </summary>
        public override int GetHashCode()
        {
            // Lists the properties in the same declaration order that Equals uses, so comparing
            // the two lists side by side shows whether a property is missing from either.
            return HashCode.Start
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
                .Hash(NumMdrPreferencial_prc);
        }

        /// <summary>
        /// The as cast gives null for any object that does not implement IContasReceber, for
        /// example a string. That null then reaches the typed Equals, which returns false.
        /// </summary>
        public override bool Equals(object obj)
        {
            // Any IContasReceber implementation can be passed in, not just this class, and it is
            // compared property by property through the interface.
            return Equals(obj as IContasReceber);
        }

        /// <summary>
        /// A null argument is never equal. Otherwise every field hashed above is compared, not the
        /// six key columns alone. The double amounts are compared with Equals, as the hash treats
        /// them.
        /// </summary>
        public bool Equals(IContasReceber other)
        {
            // The null check has to come before the property comparisons, because reading
            // other.NumParc_Prc on a null reference would throw NullReferenceException.
            if (ReferenceEquals(other, null))
            {
                // A null argument counts as unequal even when this record has every property at
                // its default value.
                return false;
            }
            // The && chain stops at the first mismatch. Because the six key parts come first,
            // records for different installments usually fail at one of those first comparisons,
            // and the data columns are never read.
            return NumParc_Prc == other.NumParc_Prc
                && Tipo_Prc == other.Tipo_Prc
                && NumParcGer_Prc == other.NumParcGer_Prc
                && Empresa_prc == other.Empresa_prc
                && Obra_Prc == other.Obra_Prc
                && NumVend_prc == other.NumVend_prc
                && Data_Prc == other.Data_Prc
                && Valor_Prc.Equals(other.Valor_Prc)
                && Status_Prc == other.Status_Prc
                && EmBanco_Prc == other.EmBanco_Prc
                && Origem_Prc == other.Origem_Prc
                && Cliente_Prc == other.Cliente_Prc
                && DataPror_Prc == other.DataPror_Prc
                && JurosParc_Prc.Equals(other.JurosParc_Prc)
                && ComoParc_Prc == other.ComoParc_Prc
                && IdxReaj_Prc == other.IdxReaj_Prc
                && AmortParc_Prc == other.AmortParc_Prc
                && BegEndParc_Prc == other.BegEndParc_Prc
                && DtIdxParc_Prc == other.DtIdxParc_Prc
                && DtJurParc_Prc == other.DtJurParc_Prc
                && Cap_Prc == other.Cap_Prc
                && TotParc_Prc == other.TotParc_Prc
                && DtParc_Prc == other.DtParc_Prc
                && ValorResiduo_Prc.Equals(other.ValorResiduo_Prc)
                && GrupoIdx_Prc == other.GrupoIdx_Prc
                && GrupoParc_Prc == other.GrupoParc_Prc
                && StatusCbr_Prc == other.StatusCbr_Prc
                && CapCorrecaoAtr_Prc == other.CapCorrecaoAtr_Prc
                && CapJuros_Prc == other.CapJuros_Prc
                && CapCorrecao_Prc == other.CapCorrecao_Prc
                && CapMulta_Prc == other.CapMulta_Prc
                && CapJurosAtr_Prc == other.CapJurosAtr_Prc
                && CapAcrescimo_Prc == other.CapAcrescimo_Prc
                && CapDesconto_Prc == other.CapDesconto_Prc
                && Anexos_Prc == other.Anexos_Prc
                && CapDescontoAntec_Prc == other.CapDescontoAntec_Prc
                && CapTaxaBol_prc == other.CapTaxaBol_prc
                && ValorTaxaBol_prc.Equals(other.ValorTaxaBol_prc)
                && NumCtp_prc == other.NumCtp_prc
                && OrigemCusta_prc == other.OrigemCusta_prc
                && CobrarMulta_prc == other.CobrarMulta_prc
                && CobrarJurosAtr_prc == other.CobrarJurosAtr_prc
                && CobrarTxAdm_prc == other.CobrarTxAdm_prc
                && CobrarImposto_prc == other.CobrarImposto_prc
                && CobrarCorrecao_prc == other.CobrarCorrecao_prc
                && CobrarCPMF_prc == other.CobrarCPMF_prc
                && RepassarLocador_prc == other.RepassarLocador_prc
                && ValDescontoCusta_prc.Equals(other.ValDescontoCusta_prc)
                && CapDescontoCusta_prc == other.CapDescontoCusta_prc
                && ValDescontoImposto_prc.Equals(other.ValDescontoImposto_prc)
                && TotParcGrupo_prc == other.TotParcGrupo_prc
                && DataCad_Prc == other.DataCad_Prc
                && DtJurosComJuros_Prc == other.DtJurosComJuros_Prc
                && Obs_Prc == other.Obs_Prc
                && DataIniPeriodoAluguel_prc == other.DataIniPeriodoAluguel_prc
                && CapRepasse_Prc == other.CapRepasse_Prc
                && NumeroBanco_prc == other.NumeroBanco_prc
                && ContaBanco_prc == other.ContaBanco_prc
                && NumPcb_prc == other.NumPcb_prc
                && DataSegJuros_prc == other.DataSegJuros_prc
                && PorcSegJuros_prc.Equals(other.PorcSegJuros_prc)
                && CarenciaAtraso_prc == other.CarenciaAtraso_prc
                && CarenciaAtrasoCorrecao_prc == other.CarenciaAtrasoCorrecao_prc
                && CobrarJurosProRata_prc == other.CobrarJurosProRata_prc
                && TipoSeguro_prc == other.TipoSeguro_prc
                && CobrarJurosProRataPrimeiroMes_prc == other.CobrarJurosProRataPrimeiroMes_prc
                && CapDescontoCondicional_prc == other.CapDescontoCondicional_prc
                && NumMdrPreferencial_prc == other.NumMdrPreferencial_prc;
        }
        

        /// <summary>
        /// Explicit interface implementation so it does not hide object.GetType. It returns the
        /// concrete runtime type.
        /// </summary>
        Type IDataBase.GetType()
        {
            // This calls object.GetType. The explicit IDataBase member can only be reached through
            // the interface, so the call does not recurse into itself.
            return this.GetType();
        }
    }
}
