/*
 * Represents one payroll pay or deduction item as a flat set of public properties, one per column
 * of the vwProvDesc view, named through DataMember for serialization and through Table and Key for
 * the Dapper layer. The class holds no behaviour beyond value equality. Equals and GetHashCode
 * walk the same 68 properties in the same order, which keeps them consistent: items that compare
 * equal also hash alike. Nothing in the class checks ranges, nulls or relations between fields, so
 * an instance carries whatever values were assigned or read into it. Any change to the property
 * list has to be mirrored in both methods.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Payroll pay or deduction item read from the vwProvDesc view. Two instances count as equal
    /// when all their fields match, so every field below feeds both equality and hashing.
    /// </summary>
    [DataContract]
    [Table("vwProvDesc")]
    public class Rubrica : IRubrica
    {
        /// <summary>
        /// CodESocial_PD is the only member marked as the key, so the Dapper layer identifies a row
        /// by this string alone, even though CodProvDesc_PD and CodEmp_PDEmp are also mapped.
        /// </summary>
        [Key]
        [DataMember(Name = "CodESocial_PD")]
        public string CodESocial_PD { get; set; }

        /// <summary>
        /// As a short, CodProvDesc_PD holds only -32768 to 32767, and Equals compares it
        /// numerically, in the same way as CodEmp_PDEmp below.
        /// </summary>
        [DataMember(Name = "CodProvDesc_PD")]
        public short CodProvDesc_PD { get; set; }

        [DataMember(Name = "CodEmp_PDEmp")]
        public short CodEmp_PDEmp { get; set; }

        [DataMember(Name = "NumCapRH_PDFunc")]
        public int NumCapRH_PDFunc { get; set; }

        /// <summary>
        /// Descricao_PD and the other string members are compared with string ==, which is ordinal
        /// and case sensitive. For example, "Salario" and "SALARIO", or "Salario " with a trailing
        /// space and "Salario", make two items unequal, while two nulls compare equal.
        /// </summary>
        [DataMember(Name = "Descricao_PD")]
        public string Descricao_PD { get; set; }

        [DataMember(Name = "Tipo_PD")]
        public string Tipo_PD { get; set; }

        /// <summary>
        /// TipoCalculo_PD and the other byte members hold 0 to 255 each and are compared
        /// numerically in Equals. Nothing here restricts them to any smaller set of values.
        /// </summary>
        [DataMember(Name = "TipoCalculo_PD")]
        public byte TipoCalculo_PD { get; set; }

        [DataMember(Name = "QtdeValor_PD")]
        public string QtdeValor_PD { get; set; }

        /// <summary>
        /// Porcentual_PD is an int, so any value assigned to it carries no fractional part.
        /// ValorLimite_PD and ValorExterno_PD are ints for the same reason.
        /// </summary>
        [DataMember(Name = "Porcentual_PD")]
        public int Porcentual_PD { get; set; }

        [DataMember(Name = "BaseCalculo_PD")]
        public byte BaseCalculo_PD { get; set; }

        [DataMember(Name = "HoraExtraDSR_PD")]
        public string HoraExtraDSR_PD { get; set; }

        [DataMember(Name = "PorcDSR_PD")]
        public int PorcDSR_PD { get; set; }

        [DataMember(Name = "RAIS_PD")]
        public byte RAIS_PD { get; set; }

        [DataMember(Name = "CategDirf_PD")]
        public byte CategDirf_PD { get; set; }

        [DataMember(Name = "Rescisao_PD")]
        public byte Rescisao_PD { get; set; }

        [DataMember(Name = "Irrf_PD")]
        public string Irrf_PD { get; set; }

        [DataMember(Name = "Inss_PD")]
        public string Inss_PD { get; set; }

        [DataMember(Name = "Fgts_PD")]
        public string Fgts_PD { get; set; }

        [DataMember(Name = "DecTerceiro_PD")]
        public byte DecTerceiro_PD { get; set; }

        [DataMember(Name = "Ferias_PD")]
        public byte Ferias_PD { get; set; }

        [DataMember(Name = "PensaoAl_PD")]
        public byte PensaoAl_PD { get; set; }

        [DataMember(Name = "ContSindical_PD")]
        public byte ContSindical_PD { get; set; }

        [DataMember(Name = "BaseAdtoQuinz_PD")]
        public byte BaseAdtoQuinz_PD { get; set; }

        [DataMember(Name = "AtInat_PD")]
        public byte AtInat_PD { get; set; }

        [DataMember(Name = "VerbaIrrf_PD")]
        public byte VerbaIrrf_PD { get; set; }

        [DataMember(Name = "VerbaDec_PD")]
        public byte VerbaDec_PD { get; set; }

        [DataMember(Name = "VerbaInss_PD")]
        public byte VerbaInss_PD { get; set; }

        [DataMember(Name = "Fixo_PD")]
        public byte Fixo_PD { get; set; }

        [DataMember(Name = "ValorLimite_PD")]
        public int ValorLimite_PD { get; set; }

        [DataMember(Name = "ValorExterno_PD")]
        public int ValorExterno_PD { get; set; }

        [DataMember(Name = "instituto_PD")]
        public byte instituto_PD { get; set; }

        /// <summary>
        /// UsrCad_PD, DataCad_PD, UsrAlt_PD and DataAlt_PD all take part in Equals and GetHashCode.
        /// The same item read before and after an edit that touched only these fields therefore
        /// compares unequal.
        /// </summary>
        [DataMember(Name = "UsrCad_PD")]
        public string UsrCad_PD { get; set; }

        /// <summary>
        /// DateTime is not nullable here, so a NULL column cannot be represented and the default
        /// value would take its place.
        /// </summary>
        [DataMember(Name = "DataCad_PD")]
        public DateTime DataCad_PD { get; set; }

        [DataMember(Name = "CodEntidade_PD")]
        public int CodEntidade_PD { get; set; }

        [DataMember(Name = "Cap_PD")]
        public string Cap_PD { get; set; }

        [DataMember(Name = "IncImp_PD")]
        public byte IncImp_PD { get; set; }

        [DataMember(Name = "UsrAlt_PD")]
        public string UsrAlt_PD { get; set; }

        /// <summary>
        /// DateTime == compares ticks only and ignores Kind, so a Utc value and a Local value with
        /// the same ticks count as equal here. The same holds for DataCad_PD and the validity
        /// dates.
        /// </summary>
        [DataMember(Name = "DataAlt_PD")]
        public DateTime DataAlt_PD { get; set; }

        /// <summary>
        /// Retencao_PD and DiasTrab_PD are the only bool members, and their true and false values
        /// are compared directly in Equals.
        /// </summary>
        [DataMember(Name = "Retencao_PD")]
        public bool Retencao_PD { get; set; }

        [DataMember(Name = "CodTv_PD")]
        public string CodTv_PD { get; set; }

        [DataMember(Name = "CodPesFav_PD")]
        public int CodPesFav_PD { get; set; }

        [DataMember(Name = "ChequeNominal_PD")]
        public string ChequeNominal_PD { get; set; }

        [DataMember(Name = "DiasTrab_PD")]
        public bool DiasTrab_PD { get; set; }

        [DataMember(Name = "CodEventoRes_PD")]
        public string CodEventoRes_PD { get; set; }

        [DataMember(Name = "CodEventoPonto_PD")]
        public string CodEventoPonto_PD { get; set; }

        [DataMember(Name = "Anexos_PD")]
        public byte Anexos_PD { get; set; }

        [DataMember(Name = "Salario_PD")]
        public byte Salario_PD { get; set; }

        [DataMember(Name = "Natureza_PD")]
        public string Natureza_PD { get; set; }

        [DataMember(Name = "NumProcINSS_PD")]
        public int NumProcINSS_PD { get; set; }

        /// <summary>
        /// NumProcINSS and NumProcINSS_PD are separate members with their own data member names.
        /// Both are hashed, so a difference in either makes two items unequal.
        /// </summary>
        [DataMember(Name = "NumProcINSS")]
        public int NumProcINSS { get; set; }

        [DataMember(Name = "NumProcIRRF_PD")]
        public int NumProcIRRF_PD { get; set; }

        [DataMember(Name = "NumProcIRRF")]
        public int NumProcIRRF { get; set; }

        [DataMember(Name = "NumProcFGTS_PD")]
        public int NumProcFGTS_PD { get; set; }

        [DataMember(Name = "NumProcFGTS")]
        public int NumProcFGTS { get; set; }

        [DataMember(Name = "VerbaIrrfPlr_PD")]
        public byte VerbaIrrfPlr_PD { get; set; }

        [DataMember(Name = "DiasHoras_PD")]
        public string DiasHoras_PD { get; set; }

        /// <summary>
        /// CodDep_Dep and DescrDep_Dep carry a different suffix from the other members. They are
        /// still compared in Equals and hashed in GetHashCode like every other string.
        /// </summary>
        [DataMember(Name = "CodDep_Dep")]
        public string CodDep_Dep { get; set; }

        [DataMember(Name = "DescrDep_Dep")]
        public string DescrDep_Dep { get; set; }

        [DataMember(Name = "DiasTrabDescFolha_PD")]
        public int DiasTrabDescFolha_PD { get; set; }

        [DataMember(Name = "DiasTrabDescAdiant_PD")]
        public int DiasTrabDescAdiant_PD { get; set; }

        [DataMember(Name = "DiasTrabDescRescisao_PD")]
        public int DiasTrabDescRescisao_PD { get; set; }

        [DataMember(Name = "CapEstorno_PD")]
        public string CapEstorno_PD { get; set; }

        [DataMember(Name = "CodIncINSS_PD")]
        public string CodIncINSS_PD { get; set; }

        [DataMember(Name = "CodIncIRRF_PD")]
        public string CodIncIRRF_PD { get; set; }

        [DataMember(Name = "CodIncFGTS_PD")]
        public string CodIncFGTS_PD { get; set; }

        [DataMember(Name = "ExtensaoDecisao_PD")]
        public byte ExtensaoDecisao_PD { get; set; }

        /// <summary>
        /// The class never checks that InicioValidade_PD comes before TerminoValidade_PD. Each date
        /// is compared on its own in Equals.
        /// </summary>
        [DataMember(Name = "InicioValidade_PD")]
        public DateTime InicioValidade_PD { get; set; }

        [DataMember(Name = "TerminoValidade_PD")]
        public DateTime TerminoValidade_PD { get; set; }

        /// <summary>
        /// Observacao_PD is the last member and closes both the &amp;&amp; chain in Equals and the
        /// Hash sequence in GetHashCode. A new property declared after it has to be appended to
        /// both.
        /// </summary>
        [DataMember(Name = "Observacao_PD")]
        public string Observacao_PD { get; set; }

        /// <summary>
        /// Equality compares, field by field, every property hashed in GetHashCode. Any object that
        /// is not a Rubrica, including null, is unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            // The as cast yields null both for a null argument and for any object of another type,
            // and the first test below turns that into false. An instance of a class derived from
            // Rubrica passes the cast and is compared only on the fields declared here.
            var other = obj as Rubrica;

            // The && chain stops at the first field that differs, so the order of the tests
            // changes only how many comparisons run, never the result. CodESocial_PD, the key, is
            // tested first, so items with different keys are rejected after one string comparison.
            return other != null &&
                   CodESocial_PD == other.CodESocial_PD &&
                   CodProvDesc_PD == other.CodProvDesc_PD &&
                   CodEmp_PDEmp == other.CodEmp_PDEmp &&
                   NumCapRH_PDFunc == other.NumCapRH_PDFunc &&
                   Descricao_PD == other.Descricao_PD &&
                   Tipo_PD == other.Tipo_PD &&
                   TipoCalculo_PD == other.TipoCalculo_PD &&
                   QtdeValor_PD == other.QtdeValor_PD &&
                   Porcentual_PD == other.Porcentual_PD &&
                   BaseCalculo_PD == other.BaseCalculo_PD &&
                   HoraExtraDSR_PD == other.HoraExtraDSR_PD &&
                   PorcDSR_PD == other.PorcDSR_PD &&
                   RAIS_PD == other.RAIS_PD &&
                   CategDirf_PD == other.CategDirf_PD &&
                   Rescisao_PD == other.Rescisao_PD &&
                   Irrf_PD == other.Irrf_PD &&
                   Inss_PD == other.Inss_PD &&
                   Fgts_PD == other.Fgts_PD &&
                   DecTerceiro_PD == other.DecTerceiro_PD &&
                   Ferias_PD == other.Ferias_PD &&
                   PensaoAl_PD == other.PensaoAl_PD &&
                   ContSindical_PD == other.ContSindical_PD &&
                   BaseAdtoQuinz_PD == other.BaseAdtoQuinz_PD &&
                   AtInat_PD == other.AtInat_PD &&
                   VerbaIrrf_PD == other.VerbaIrrf_PD &&
                   VerbaDec_PD == other.VerbaDec_PD &&
                   VerbaInss_PD == other.VerbaInss_PD &&
                   Fixo_PD == other.Fixo_PD &&
                   ValorLimite_PD == other.ValorLimite_PD &&
                   ValorExterno_PD == other.ValorExterno_PD &&
                   instituto_PD == other.instituto_PD &&
                   UsrCad_PD == other.UsrCad_PD &&
                   DataCad_PD == other.DataCad_PD &&
                   CodEntidade_PD == other.CodEntidade_PD &&
                   Cap_PD == other.Cap_PD &&
                   IncImp_PD == other.IncImp_PD &&
                   UsrAlt_PD == other.UsrAlt_PD &&
                   DataAlt_PD == other.DataAlt_PD &&
                   Retencao_PD == other.Retencao_PD &&
                   CodTv_PD == other.CodTv_PD &&
                   CodPesFav_PD == other.CodPesFav_PD &&
                   ChequeNominal_PD == other.ChequeNominal_PD &&
                   DiasTrab_PD == other.DiasTrab_PD &&
                   CodEventoRes_PD == other.CodEventoRes_PD &&
                   CodEventoPonto_PD == other.CodEventoPonto_PD &&
                   Anexos_PD == other.Anexos_PD &&
                   Salario_PD == other.Salario_PD &&
                   Natureza_PD == other.Natureza_PD &&
                   NumProcINSS_PD == other.NumProcINSS_PD &&
                   NumProcINSS == other.NumProcINSS &&
                   NumProcIRRF_PD == other.NumProcIRRF_PD &&
                   NumProcIRRF == other.NumProcIRRF &&
                   NumProcFGTS_PD == other.NumProcFGTS_PD &&
                   NumProcFGTS == other.NumProcFGTS &&
                   VerbaIrrfPlr_PD == other.VerbaIrrfPlr_PD &&
                   DiasHoras_PD == other.DiasHoras_PD &&
                   CodDep_Dep == other.CodDep_Dep &&
                   DescrDep_Dep == other.DescrDep_Dep &&
                   DiasTrabDescFolha_PD == other.DiasTrabDescFolha_PD &&
                   DiasTrabDescAdiant_PD == other.DiasTrabDescAdiant_PD &&
                   DiasTrabDescRescisao_PD == other.DiasTrabDescRescisao_PD &&
                   CapEstorno_PD == other.CapEstorno_PD &&
                   CodIncINSS_PD == other.CodIncINSS_PD &&
                   CodIncIRRF_PD == other.CodIncIRRF_PD &&
                   CodIncFGTS_PD == other.CodIncFGTS_PD &&
                   ExtensaoDecisao_PD == other.ExtensaoDecisao_PD &&
                   InicioValidade_PD == other.InicioValidade_PD &&
                   TerminoValidade_PD == other.TerminoValidade_PD &&
                   Observacao_PD == other.Observacao_PD;
        }

        /// <summary>
        /// Every mapped property is folded in, in declaration order, through HashCode.Hash. A
        /// property added to the class must also be added here and in Equals, or two items differing
        /// only in that property will compare equal. Because this value moves with the data,
        /// changing any field of an instance held in a hash set or dictionary makes it unreachable
        /// there.
        /// </summary>
        public override int GetHashCode()
        {
            // The seed and combining rule come from HashCode in Helpers.Estruturas, so reordering
            // these calls can change the resulting value.
            var hashCode = HashCode.Start;
            // Each Hash call takes the running value and returns the value that is assigned back
            // before the next property is folded in. The result therefore depends on every
            // property listed here.
            hashCode = hashCode.Hash(CodESocial_PD);
            hashCode = hashCode.Hash(CodProvDesc_PD);
            hashCode = hashCode.Hash(CodEmp_PDEmp);
            hashCode = hashCode.Hash(NumCapRH_PDFunc);
            hashCode = hashCode.Hash(Descricao_PD);
            hashCode = hashCode.Hash(Tipo_PD);
            hashCode = hashCode.Hash(TipoCalculo_PD);
            hashCode = hashCode.Hash(QtdeValor_PD);
            hashCode = hashCode.Hash(Porcentual_PD);
            hashCode = hashCode.Hash(BaseCalculo_PD);
            hashCode = hashCode.Hash(HoraExtraDSR_PD);
            hashCode = hashCode.Hash(PorcDSR_PD);
            hashCode = hashCode.Hash(RAIS_PD);
            hashCode = hashCode.Hash(CategDirf_PD);
            hashCode = hashCode.Hash(Rescisao_PD);
            hashCode = hashCode.Hash(Irrf_PD);
            hashCode = hashCode.Hash(Inss_PD);
            hashCode = hashCode.Hash(Fgts_PD);
            hashCode = hashCode.Hash(DecTerceiro_PD);
            hashCode = hashCode.Hash(Ferias_PD);
            hashCode = hashCode.Hash(PensaoAl_PD);
            hashCode = hashCode.Hash(ContSindical_PD);
            hashCode = hashCode.Hash(BaseAdtoQuinz_PD);
            hashCode = hashCode.Hash(AtInat_PD);
            hashCode = hashCode.Hash(VerbaIrrf_PD);
            hashCode = hashCode.Hash(VerbaDec_PD);
            hashCode = hashCode.Hash(VerbaInss_PD);
            hashCode = hashCode.Hash(Fixo_PD);
            hashCode = hashCode.Hash(ValorLimite_PD);
            hashCode = hashCode.Hash(ValorExterno_PD);
            hashCode = hashCode.Hash(instituto_PD);
            hashCode = hashCode.Hash(UsrCad_PD);
            // DataCad_PD is hashed as a DateTime, matching the == test in Equals. Two items whose
            // dates differ only in Kind pass Equals, so they must also hash alike for the pair to
            // hold.
            hashCode = hashCode.Hash(DataCad_PD);
            hashCode = hashCode.Hash(CodEntidade_PD);
            hashCode = hashCode.Hash(Cap_PD);
            hashCode = hashCode.Hash(IncImp_PD);
            hashCode = hashCode.Hash(UsrAlt_PD);
            hashCode = hashCode.Hash(DataAlt_PD);
            // Retencao_PD is folded in as a bool. Items that differ only in this flag are unequal
            // and will usually, though not necessarily, hash differently.
            hashCode = hashCode.Hash(Retencao_PD);
            hashCode = hashCode.Hash(CodTv_PD);
            hashCode = hashCode.Hash(CodPesFav_PD);
            hashCode = hashCode.Hash(ChequeNominal_PD);
            hashCode = hashCode.Hash(DiasTrab_PD);
            hashCode = hashCode.Hash(CodEventoRes_PD);
            hashCode = hashCode.Hash(CodEventoPonto_PD);
            hashCode = hashCode.Hash(Anexos_PD);
            hashCode = hashCode.Hash(Salario_PD);
            hashCode = hashCode.Hash(Natureza_PD);
            hashCode = hashCode.Hash(NumProcINSS_PD);
            // NumProcINSS is hashed directly after NumProcINSS_PD, matching the order of their
            // tests in Equals. The IRRF and FGTS pairs that follow use the same pattern.
            hashCode = hashCode.Hash(NumProcINSS);
            hashCode = hashCode.Hash(NumProcIRRF_PD);
            hashCode = hashCode.Hash(NumProcIRRF);
            hashCode = hashCode.Hash(NumProcFGTS_PD);
            hashCode = hashCode.Hash(NumProcFGTS);
            hashCode = hashCode.Hash(VerbaIrrfPlr_PD);
            hashCode = hashCode.Hash(DiasHoras_PD);
            hashCode = hashCode.Hash(CodDep_Dep);
            hashCode = hashCode.Hash(DescrDep_Dep);
            hashCode = hashCode.Hash(DiasTrabDescFolha_PD);
            hashCode = hashCode.Hash(DiasTrabDescAdiant_PD);
            hashCode = hashCode.Hash(DiasTrabDescRescisao_PD);
            hashCode = hashCode.Hash(CapEstorno_PD);
            hashCode = hashCode.Hash(CodIncINSS_PD);
            hashCode = hashCode.Hash(CodIncIRRF_PD);
            hashCode = hashCode.Hash(CodIncFGTS_PD);
            hashCode = hashCode.Hash(ExtensaoDecisao_PD);
            // The two validity dates are hashed as separate values. Two items whose start and end
            // dates are swapped still differ in Equals, but only the combining rule in HashCode
            // decides whether their hashes also differ.
            hashCode = hashCode.Hash(InicioValidade_PD);
            hashCode = hashCode.Hash(TerminoValidade_PD);
            hashCode = hashCode.Hash(Observacao_PD);
            // The method is declared to return int, so this line relies on the running HashCode
            // value converting to int. The conversion takes place only here, after every property
            // has been folded in.
            return hashCode;
        }
    }
}
