/*
 * Defines the Obras entity: settable properties, each exposed through a DataMember of the same
 * name and mapped by the Table attribute to the Obras table, with cod_obr and Empresa_obr marked
 * as the two Key columns. Value semantics come from the two Equals overloads and GetHashCode,
 * which walk the same property list in the same order. Equals(Object) casts to IObras and defers
 * to the typed overload, which compares every column with ==, while GetHashCode folds every column
 * into a value started from HashCode.Start through Hash. Because those two lists mirror the
 * declarations, adding, removing or renaming a column means changing the property, its DataMember
 * name, Equals and GetHashCode together. The explicit IDataBase.GetType member reports the runtime
 * type to callers holding the interface.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Persisted to the Obras table. Two properties carry [Key], so a row is identified by the pair
    /// cod_obr and Empresa_obr, not by cod_obr alone.
    /// </summary>
    [DataContract]
    [Table("Obras")]
    public class Obras : IObras, IEquatable<IObras>
    {
        /// <summary>
        /// First half of the composite key. The other half is Empresa_obr further down.
        /// </summary>
        [DataMember(Name = "cod_obr")]
        [Key]
        public String cod_obr { get; set; }
        
        /// <summary>
        /// Fisc_obr is one of several separate fisc-named string columns, with FiscRec_obr,
        /// FiscFolha_obr and fiscControleFin_obr further down; each is compared and hashed on its
        /// own, and nothing here keeps them consistent with one another.
        /// </summary>
        [DataMember(Name = "Fisc_obr")]
        public String Fisc_obr { get; set; }
        
        /// <summary>
        /// Strings in this class are compared with ==, which is ordinal and case-sensitive, so
        /// "Obra A" and "obra a" differ, and a null value and an empty string also differ.
        /// </summary>
        [DataMember(Name = "descr_obr")]
        public String descr_obr { get; set; }
        
        /// <summary>
        /// The ender, setor, cid, uf and cep fields form one address. The Entr variants below hold
        /// a second, separate address, so the two sets must be kept apart when mapping.
        /// </summary>
        [DataMember(Name = "ender_obr")]
        public String ender_obr { get; set; }
        
        /// <summary>
        /// Pairs with setorEntr_obr in the Entr address set; the two are stored, compared and
        /// hashed independently.
        /// </summary>
        [DataMember(Name = "setor_obr")]
        public String setor_obr { get; set; }
        
        /// <summary>
        /// This text column and the nullable NumCid_obr further down are separate values, and the
        /// class does not check that they agree.
        /// </summary>
        [DataMember(Name = "cid_obr")]
        public String cid_obr { get; set; }
        
        [DataMember(Name = "uf_obr")]
        public String uf_obr { get; set; }
        
        /// <summary>
        /// Held as a string, so any leading zeros or separators in the stored value take part in
        /// equality exactly as stored.
        /// </summary>
        [DataMember(Name = "cep_obr")]
        public String cep_obr { get; set; }
        
        /// <summary>
        /// Non-nullable, so a database NULL cannot be represented here. The same applies to
        /// dtfim_obr.
        /// </summary>
        [DataMember(Name = "dtini_obr")]
        public DateTime dtini_obr { get; set; }
        
        /// <summary>
        /// DateTime == compares only the tick count and ignores Kind, so two values with the same
        /// ticks but different Kind compare equal here.
        /// </summary>
        [DataMember(Name = "dtfim_obr")]
        public DateTime dtfim_obr { get; set; }
        
        /// <summary>
        /// A plain Int32 with no range check in this class; any integer can be set, and a new
        /// instance starts at 0.
        /// </summary>
        [DataMember(Name = "status_obr")]
        public Int32 status_obr { get; set; }
        
        [DataMember(Name = "fone_obr")]
        public String fone_obr { get; set; }
        
        [DataMember(Name = "fax_obr")]
        public String fax_obr { get; set; }
        
        /// <summary>
        /// Separate from CodGrupoContabil_obr further down; the two string columns are compared and
        /// hashed independently.
        /// </summary>
        [DataMember(Name = "CodGrupo_obr")]
        public String CodGrupo_obr { get; set; }
        
        /// <summary>
        /// Like status_obr, a non-nullable Int32 with no validation here, so 0 is both the default
        /// and a storable value.
        /// </summary>
        [DataMember(Name = "TipoObra_obr")]
        public Int32 TipoObra_obr { get; set; }
        
        [DataMember(Name = "FiscRec_obr")]
        public String FiscRec_obr { get; set; }
        
        /// <summary>
        /// First member of the Entr address set, mirroring ender_obr through cep_obr; the Entr side
        /// also includes NumCidEntr_obr, FoneEntr_obr, FaxEntr_obr, DDDFoneEntr_Obr and
        /// DDDFaxEnt_Obr, the last spelled with Ent rather than Entr.
        /// </summary>
        [DataMember(Name = "enderEntr_obr")]
        public String enderEntr_obr { get; set; }
        
        [DataMember(Name = "setorEntr_obr")]
        public String setorEntr_obr { get; set; }
        
        [DataMember(Name = "cidEntr_obr")]
        public String cidEntr_obr { get; set; }
        
        [DataMember(Name = "ufEntr_obr")]
        public String ufEntr_obr { get; set; }
        
        /// <summary>
        /// Last of the five Entr address fields declared together; the remaining Entr columns are
        /// spread further down the class.
        /// </summary>
        [DataMember(Name = "cepEntr_obr")]
        public String cepEntr_obr { get; set; }
        
        /// <summary>
        /// Nullable columns from here on map database NULL to null. Code reading them must handle
        /// the missing value and not assume zero.
        /// </summary>
        [DataMember(Name = "TipoOC_obr")]
        public Nullable<Int32> TipoOC_obr { get; set; }
        
        /// <summary>
        /// Nullable comparison in Equals uses the lifted == operator: two nulls compare equal,
        /// while null against 0 compares unequal.
        /// </summary>
        [DataMember(Name = "EmpPaga_obr")]
        public Nullable<Int32> EmpPaga_obr { get; set; }
        
        /// <summary>
        /// EmpFatura_obr, EmpPaga_obr, EmpSet_obr and EmpresaIntermediadora_Obr hold their own
        /// integers and are not part of the key; only Empresa_obr carries [Key].
        /// </summary>
        [DataMember(Name = "EmpFatura_obr")]
        public Nullable<Int32> EmpFatura_obr { get; set; }
        
        /// <summary>
        /// First of four Net-suffixed string columns, with CodCentroCustoNet_obr,
        /// CodEnderEntregaNet_obr and CodRegiaoNet_obr, each compared and hashed separately.
        /// </summary>
        [DataMember(Name = "CodObrNet_obr")]
        public String CodObrNet_obr { get; set; }
        
        [DataMember(Name = "CodCentroCustoNet_obr")]
        public String CodCentroCustoNet_obr { get; set; }
        
        [DataMember(Name = "CodEnderEntregaNet_obr")]
        public String CodEnderEntregaNet_obr { get; set; }
        
        [DataMember(Name = "CodRegiaoNet_obr")]
        public String CodRegiaoNet_obr { get; set; }
        
        /// <summary>
        /// Audit pair with UsrCad_obr. DataAlt_obr and UsrAlt_obr form the matching pair for
        /// changes. All four are hashed, so an edit that only touches the audit columns still makes
        /// the record compare unequal.
        /// </summary>
        [DataMember(Name = "DataCad_obr")]
        public Nullable<DateTime> DataCad_obr { get; set; }
        
        [DataMember(Name = "UsrCad_obr")]
        public String UsrCad_obr { get; set; }
        
        /// <summary>
        /// Nullable DateTime, so an unset change date is null rather than DateTime.MinValue, and
        /// null compares equal only to null.
        /// </summary>
        [DataMember(Name = "DataAlt_obr")]
        public Nullable<DateTime> DataAlt_obr { get; set; }
        
        [DataMember(Name = "UsrAlt_obr")]
        public String UsrAlt_obr { get; set; }
        
        /// <summary>
        /// Nullable Int32; null and 0 are distinct states, both in storage and in Equals.
        /// </summary>
        [DataMember(Name = "Anexos_obr")]
        public Nullable<Int32> Anexos_obr { get; set; }
        
        [DataMember(Name = "CarenciaAtraso_obr")]
        public Nullable<Int32> CarenciaAtraso_obr { get; set; }
        
        /// <summary>
        /// Multa_obr and Juros_obr are nullable decimals. JurosContrato_obr and CorrecaoAtr_obr
        /// below are plain ints, so they always carry a value.
        /// </summary>
        [DataMember(Name = "Multa_obr")]
        public Nullable<Decimal> Multa_obr { get; set; }
        
        [DataMember(Name = "Juros_obr")]
        public Nullable<Decimal> Juros_obr { get; set; }
        
        [DataMember(Name = "JurosContrato_obr")]
        public Int32 JurosContrato_obr { get; set; }
        
        [DataMember(Name = "CorrecaoAtr_obr")]
        public Int32 CorrecaoAtr_obr { get; set; }
        
        [DataMember(Name = "TipoUtilFis_Obr")]
        public Int32 TipoUtilFis_Obr { get; set; }
        
        [DataMember(Name = "TipoUtilFin_Obr")]
        public Int32 TipoUtilFin_Obr { get; set; }
        
        /// <summary>
        /// FoneEntr_obr and DDDFoneEntr_Obr are separate columns; nothing here joins them into one
        /// number.
        /// </summary>
        [DataMember(Name = "FoneEntr_obr")]
        public String FoneEntr_obr { get; set; }
        
        [DataMember(Name = "FaxEntr_obr")]
        public String FaxEntr_obr { get; set; }
        
        /// <summary>
        /// The full DateTime value is compared, so two values on different days or at different
        /// times compare unequal even within one month.
        /// </summary>
        [DataMember(Name = "MesReplanejar_obr")]
        public Nullable<DateTime> MesReplanejar_obr { get; set; }
        
        [DataMember(Name = "ContaPlc_obr")]
        public String ContaPlc_obr { get; set; }
        
        /// <summary>
        /// Bank settings come in parallel sets: the plain set, the Pg set, the Adm set and the BI
        /// set. Each set has its own bank number and account, so edits to one set do not carry over
        /// to the others.
        /// </summary>
        [DataMember(Name = "ContaBanco_obr")]
        public String ContaBanco_obr { get; set; }
        
        /// <summary>
        /// NumeroBanco_obr belongs to the plain bank set with ContaBanco_obr and Carteira_obr.
        /// </summary>
        [DataMember(Name = "NumeroBanco_obr")]
        public Nullable<Int32> NumeroBanco_obr { get; set; }
        
        [DataMember(Name = "Carteira_obr")]
        public String Carteira_obr { get; set; }
        
        [DataMember(Name = "LotacaoFolha_obr")]
        public String LotacaoFolha_obr { get; set; }
        
        [DataMember(Name = "CEI_obr")]
        public String CEI_obr { get; set; }
        
        /// <summary>
        /// Nullable and independent of cid_obr; the class stores whatever pair it is given.
        /// </summary>
        [DataMember(Name = "NumCid_obr")]
        public Nullable<Int32> NumCid_obr { get; set; }
        
        /// <summary>
        /// Entr counterpart of NumCid_obr, independent of cidEntr_obr in the same way.
        /// </summary>
        [DataMember(Name = "NumCidEntr_obr")]
        public Nullable<Int32> NumCidEntr_obr { get; set; }
        
        /// <summary>
        /// Decimal == compares numeric value, so 5.0m and 5.00m compare equal in Equals even though
        /// their scale differs.
        /// </summary>
        [DataMember(Name = "PorcTolEntrega_obr")]
        public Nullable<Decimal> PorcTolEntrega_obr { get; set; }
        
        [DataMember(Name = "ContaBancoPg_obr")]
        public String ContaBancoPg_obr { get; set; }
        
        /// <summary>
        /// Pg set member with ContaBancoPg_obr above and ConvenioBancoPg_obr further down; only
        /// this set has a convenio column.
        /// </summary>
        [DataMember(Name = "NumeroBancoPg_obr")]
        public Nullable<Int32> NumeroBancoPg_obr { get; set; }
        
        /// <summary>
        /// Second half of the composite key, declared here among the other columns and not next to
        /// cod_obr.
        /// </summary>
        [DataMember(Name = "Empresa_obr")]
        [Key]
        public Int32 Empresa_obr { get; set; }
        
        /// <summary>
        /// Adm set member with ContaBancoAdm_obr and CarteiraAdm_obr, which mirror the plain set's
        /// account and carteira columns.
        /// </summary>
        [DataMember(Name = "NumeroBancoAdm_obr")]
        public Nullable<Int32> NumeroBancoAdm_obr { get; set; }
        
        [DataMember(Name = "ContaBancoAdm_obr")]
        public String ContaBancoAdm_obr { get; set; }
        
        [DataMember(Name = "CarteiraAdm_obr")]
        public String CarteiraAdm_obr { get; set; }
        
        /// <summary>
        /// Suffix casing varies between _obr and _Obr across the class; the DataMember name is
        /// spelled exactly like the property and is what serialised data is matched against, so the
        /// casing must not be normalised.
        /// </summary>
        [DataMember(Name = "ValidaFeriado_Obr")]
        public Int32 ValidaFeriado_Obr { get; set; }
        
        /// <summary>
        /// Declared apart from EmpSet_obr further down; both are nullable integers stored
        /// independently.
        /// </summary>
        [DataMember(Name = "NumSet_obr")]
        public Nullable<Int32> NumSet_obr { get; set; }
        
        [DataMember(Name = "NumContEmpree_obr")]
        public String NumContEmpree_obr { get; set; }
        
        [DataMember(Name = "NumEmpree_obr")]
        public String NumEmpree_obr { get; set; }
        
        /// <summary>
        /// Non-nullable Int32, so a new instance reads 0 until set.
        /// </summary>
        [DataMember(Name = "ReajusteAnual_obr")]
        public Int32 ReajusteAnual_obr { get; set; }
        
        [DataMember(Name = "DataLancamento_obr")]
        public Nullable<DateTime> DataLancamento_obr { get; set; }
        
        [DataMember(Name = "NumCreci_obr")]
        public Nullable<Int32> NumCreci_obr { get; set; }
        
        [DataMember(Name = "TipoCreci_obr")]
        public String TipoCreci_obr { get; set; }
        
        [DataMember(Name = "FimAnuncio_obr")]
        public String FimAnuncio_obr { get; set; }
        
        /// <summary>
        /// Byte-typed columns such as this one hold small codes or flags and are never null.
        /// </summary>
        [DataMember(Name = "DiaUtil_Obr")]
        public Byte DiaUtil_Obr { get; set; }
        
        /// <summary>
        /// Not part of the key; only Empresa_obr carries [Key], so changing this column does not
        /// change row identity.
        /// </summary>
        [DataMember(Name = "EmpresaIntermediadora_Obr")]
        public Nullable<Int32> EmpresaIntermediadora_Obr { get; set; }
        
        [DataMember(Name = "EmpSet_obr")]
        public Nullable<Int32> EmpSet_obr { get; set; }
        
        /// <summary>
        /// Byte columns accept 0 through 255 only; assigning a larger int needs an explicit cast,
        /// which in an unchecked context wraps the value.
        /// </summary>
        [DataMember(Name = "CustoDesembolso_Obr")]
        public Byte CustoDesembolso_Obr { get; set; }
        
        [DataMember(Name = "DDDFone_Obr")]
        public String DDDFone_Obr { get; set; }
        
        [DataMember(Name = "DDDFoneEntr_Obr")]
        public String DDDFoneEntr_Obr { get; set; }
        
        [DataMember(Name = "DDDFax_Obr")]
        public String DDDFax_Obr { get; set; }
        
        [DataMember(Name = "DDDFaxEnt_Obr")]
        public String DDDFaxEnt_Obr { get; set; }
        
        /// <summary>
        /// Byte, so it always holds a value; compared with == like the other byte columns.
        /// </summary>
        [DataMember(Name = "BoletoDetalhado_obr")]
        public Byte BoletoDetalhado_obr { get; set; }
        
        [DataMember(Name = "PorcTxAdm_Obr")]
        public Nullable<Decimal> PorcTxAdm_Obr { get; set; }
        
        [DataMember(Name = "FecharMesAutomatico_obr")]
        public Byte FecharMesAutomatico_obr { get; set; }
        
        /// <summary>
        /// Nullable&lt;Byte&gt;: null means no value, which Equals treats as different from 0.
        /// </summary>
        [DataMember(Name = "TipoCaucaoTxAdm_Obr")]
        public Nullable<Byte> TipoCaucaoTxAdm_Obr { get; set; }
        
        /// <summary>
        /// Unlike the nullable PorcTxAdm_Obr and TipoCaucaoTxAdm_Obr, this column and
        /// ImpostosTxAdm_Obr are non-nullable decimals and always hold a value.
        /// </summary>
        [DataMember(Name = "CaucaoTxAdm_Obr")]
        public Decimal CaucaoTxAdm_Obr { get; set; }
        
        [DataMember(Name = "ImpostosTxAdm_Obr")]
        public Decimal ImpostosTxAdm_Obr { get; set; }
        
        /// <summary>
        /// First of the NumPcb columns, with NumPcbAdm_obr, NumPcbAvulso_obr and
        /// NumPcbAvulsoPIX_obr at the end of the class; all four are nullable integers.
        /// </summary>
        [DataMember(Name = "NumPcbObra_obr")]
        public Nullable<Int32> NumPcbObra_obr { get; set; }
        
        [DataMember(Name = "NumPcbAdm_obr")]
        public Nullable<Int32> NumPcbAdm_obr { get; set; }
        
        [DataMember(Name = "NumPcbAvulso_obr")]
        public Nullable<Int32> NumPcbAvulso_obr { get; set; }
        
        /// <summary>
        /// Byte column; the class stores any value 0 through 255 without checking it.
        /// </summary>
        [DataMember(Name = "AtInat_obr")]
        public Byte AtInat_obr { get; set; }
        
        [DataMember(Name = "TipoTxAdm_Obr")]
        public Nullable<Byte> TipoTxAdm_Obr { get; set; }
        
        [DataMember(Name = "ApropriarCustoDtPgto_Obr")]
        public Byte ApropriarCustoDtPgto_Obr { get; set; }
        
        [DataMember(Name = "ProcessoPago_Obr")]
        public Byte ProcessoPago_Obr { get; set; }
        
        /// <summary>
        /// BI set: NumeroBancoBI_obr pairs with ContaBi_obr, whose suffix is spelled Bi rather than
        /// BI.
        /// </summary>
        [DataMember(Name = "NumeroBancoBI_obr")]
        public Nullable<Int32> NumeroBancoBI_obr { get; set; }
        
        [DataMember(Name = "ContaBi_obr")]
        public String ContaBi_obr { get; set; }
        
        [DataMember(Name = "PorcTotPrecoUnit_Obr")]
        public Nullable<Decimal> PorcTotPrecoUnit_Obr { get; set; }
        
        [DataMember(Name = "ApontSiAplic_obr")]
        public Byte ApontSiAplic_obr { get; set; }
        
        [DataMember(Name = "ControlaEstornoPL_obr")]
        public Byte ControlaEstornoPL_obr { get; set; }
        
        [DataMember(Name = "FiscFolha_obr")]
        public String FiscFolha_obr { get; set; }
        
        /// <summary>
        /// Nullable&lt;Byte&gt;, so null and 0 remain distinct.
        /// </summary>
        [DataMember(Name = "ParcCustaAdm_obr")]
        public Nullable<Byte> ParcCustaAdm_obr { get; set; }
        
        [DataMember(Name = "ConvenioBancoPg_obr")]
        public String ConvenioBancoPg_obr { get; set; }
        
        /// <summary>
        /// Starts with a lower-case c unlike ControlaEstornoPL_obr; the property and DataMember
        /// names must keep this spelling.
        /// </summary>
        [DataMember(Name = "controlaValorLimite_obr")]
        public Byte controlaValorLimite_obr { get; set; }
        
        [DataMember(Name = "PorcInadimp_obr")]
        public Nullable<Decimal> PorcInadimp_obr { get; set; }
        
        [DataMember(Name = "ControleSolicitacao_obr")]
        public Byte ControleSolicitacao_obr { get; set; }
        
        [DataMember(Name = "ObraTipoDepart_Obr")]
        public Byte ObraTipoDepart_Obr { get; set; }
        
        [DataMember(Name = "CodGrupoContabil_obr")]
        public String CodGrupoContabil_obr { get; set; }
        
        /// <summary>
        /// Int32 rather than the Byte used by most flag-like columns, so it can hold values outside
        /// 0 through 255.
        /// </summary>
        [DataMember(Name = "ControlaServExterno_obr")]
        public Int32 ControlaServExterno_obr { get; set; }
        
        [DataMember(Name = "MaxParcelamento_obr")]
        public Nullable<Int32> MaxParcelamento_obr { get; set; }
        
        /// <summary>
        /// Stored as one string and compared as a whole, so two values listing the same entries in
        /// a different order or format compare unequal.
        /// </summary>
        [DataMember(Name = "ModalidadesCartao_obr")]
        public String ModalidadesCartao_obr { get; set; }
        
        [DataMember(Name = "fiscControleFin_obr")]
        public String fiscControleFin_obr { get; set; }
        
        [DataMember(Name = "CodPesObra_obr")]
        public Nullable<Int32> CodPesObra_obr { get; set; }
        
        /// <summary>
        /// Separate from PorcTotPrecoUnit_Obr; both are nullable decimals compared by value.
        /// </summary>
        [DataMember(Name = "PorcTotPrecoUnitReducao_Obr")]
        public Nullable<Decimal> PorcTotPrecoUnitReducao_Obr { get; set; }
        
        /// <summary>
        /// Last declared column; it is also last in Equals and GetHashCode, where any new column
        /// should be appended in the same position.
        /// </summary>
        [DataMember(Name = "NumPcbAvulsoPIX_obr")]
        public Nullable<Int32> NumPcbAvulsoPIX_obr { get; set; }

        /// <summary>
        /// Routes through the typed overload. A non-IObras argument becomes null there and compares
        /// unequal.
        /// </summary>
        public override Boolean Equals(Object obj)
        {
            // There is no reference shortcut, so even x.Equals(x) walks every column through the
            // typed overload.
            return this.Equals(obj as IObras);
        }

        /// <summary>
        /// Equality compares exactly the columns listed in GetHashCode.
        /// </summary>
        public Boolean Equals(IObras other)
        {
            // The is null pattern checks the reference directly, so no user-defined equality
            // operator is involved.
            if (other is null)
                return false;
            // Any IObras implementation can match, not only Obras. The && chain stops at the first
            // differing column, so column order affects only how much work is done, not the
            // result.
            return this.cod_obr == other.cod_obr
                && this.Fisc_obr == other.Fisc_obr
                && this.descr_obr == other.descr_obr
                && this.ender_obr == other.ender_obr
                && this.setor_obr == other.setor_obr
                && this.cid_obr == other.cid_obr
                && this.uf_obr == other.uf_obr
                && this.cep_obr == other.cep_obr
                && this.dtini_obr == other.dtini_obr
                && this.dtfim_obr == other.dtfim_obr
                && this.status_obr == other.status_obr
                && this.fone_obr == other.fone_obr
                && this.fax_obr == other.fax_obr
                && this.CodGrupo_obr == other.CodGrupo_obr
                && this.TipoObra_obr == other.TipoObra_obr
                && this.FiscRec_obr == other.FiscRec_obr
                && this.enderEntr_obr == other.enderEntr_obr
                && this.setorEntr_obr == other.setorEntr_obr
                && this.cidEntr_obr == other.cidEntr_obr
                && this.ufEntr_obr == other.ufEntr_obr
                && this.cepEntr_obr == other.cepEntr_obr
                && this.TipoOC_obr == other.TipoOC_obr
                && this.EmpPaga_obr == other.EmpPaga_obr
                && this.EmpFatura_obr == other.EmpFatura_obr
                && this.CodObrNet_obr == other.CodObrNet_obr
                && this.CodCentroCustoNet_obr == other.CodCentroCustoNet_obr
                && this.CodEnderEntregaNet_obr == other.CodEnderEntregaNet_obr
                && this.CodRegiaoNet_obr == other.CodRegiaoNet_obr
                && this.DataCad_obr == other.DataCad_obr
                && this.UsrCad_obr == other.UsrCad_obr
                && this.DataAlt_obr == other.DataAlt_obr
                && this.UsrAlt_obr == other.UsrAlt_obr
                && this.Anexos_obr == other.Anexos_obr
                && this.CarenciaAtraso_obr == other.CarenciaAtraso_obr
                && this.Multa_obr == other.Multa_obr
                && this.Juros_obr == other.Juros_obr
                && this.JurosContrato_obr == other.JurosContrato_obr
                && this.CorrecaoAtr_obr == other.CorrecaoAtr_obr
                && this.TipoUtilFis_Obr == other.TipoUtilFis_Obr
                && this.TipoUtilFin_Obr == other.TipoUtilFin_Obr
                && this.FoneEntr_obr == other.FoneEntr_obr
                && this.FaxEntr_obr == other.FaxEntr_obr
                && this.MesReplanejar_obr == other.MesReplanejar_obr
                && this.ContaPlc_obr == other.ContaPlc_obr
                && this.ContaBanco_obr == other.ContaBanco_obr
                && this.NumeroBanco_obr == other.NumeroBanco_obr
                && this.Carteira_obr == other.Carteira_obr
                && this.LotacaoFolha_obr == other.LotacaoFolha_obr
                && this.CEI_obr == other.CEI_obr
                && this.NumCid_obr == other.NumCid_obr
                && this.NumCidEntr_obr == other.NumCidEntr_obr
                && this.PorcTolEntrega_obr == other.PorcTolEntrega_obr
                && this.ContaBancoPg_obr == other.ContaBancoPg_obr
                && this.NumeroBancoPg_obr == other.NumeroBancoPg_obr
                && this.Empresa_obr == other.Empresa_obr
                && this.NumeroBancoAdm_obr == other.NumeroBancoAdm_obr
                && this.ContaBancoAdm_obr == other.ContaBancoAdm_obr
                && this.CarteiraAdm_obr == other.CarteiraAdm_obr
                && this.ValidaFeriado_Obr == other.ValidaFeriado_Obr
                && this.NumSet_obr == other.NumSet_obr
                && this.NumContEmpree_obr == other.NumContEmpree_obr
                && this.NumEmpree_obr == other.NumEmpree_obr
                && this.ReajusteAnual_obr == other.ReajusteAnual_obr
                && this.DataLancamento_obr == other.DataLancamento_obr
                && this.NumCreci_obr == other.NumCreci_obr
                && this.TipoCreci_obr == other.TipoCreci_obr
                && this.FimAnuncio_obr == other.FimAnuncio_obr
                && this.DiaUtil_Obr == other.DiaUtil_Obr
                && this.EmpresaIntermediadora_Obr == other.EmpresaIntermediadora_Obr
                && this.EmpSet_obr == other.EmpSet_obr
                && this.CustoDesembolso_Obr == other.CustoDesembolso_Obr
                && this.DDDFone_Obr == other.DDDFone_Obr
                && this.DDDFoneEntr_Obr == other.DDDFoneEntr_Obr
                && this.DDDFax_Obr == other.DDDFax_Obr
                && this.DDDFaxEnt_Obr == other.DDDFaxEnt_Obr
                && this.BoletoDetalhado_obr == other.BoletoDetalhado_obr
                && this.PorcTxAdm_Obr == other.PorcTxAdm_Obr
                && this.FecharMesAutomatico_obr == other.FecharMesAutomatico_obr
                && this.TipoCaucaoTxAdm_Obr == other.TipoCaucaoTxAdm_Obr
                && this.CaucaoTxAdm_Obr == other.CaucaoTxAdm_Obr
                && this.ImpostosTxAdm_Obr == other.ImpostosTxAdm_Obr
                && this.NumPcbObra_obr == other.NumPcbObra_obr
                && this.NumPcbAdm_obr == other.NumPcbAdm_obr
                && this.NumPcbAvulso_obr == other.NumPcbAvulso_obr
                && this.AtInat_obr == other.AtInat_obr
                && this.TipoTxAdm_Obr == other.TipoTxAdm_Obr
                && this.ApropriarCustoDtPgto_Obr == other.ApropriarCustoDtPgto_Obr
                && this.ProcessoPago_Obr == other.ProcessoPago_Obr
                && this.NumeroBancoBI_obr == other.NumeroBancoBI_obr
                && this.ContaBi_obr == other.ContaBi_obr
                && this.PorcTotPrecoUnit_Obr == other.PorcTotPrecoUnit_Obr
                && this.ApontSiAplic_obr == other.ApontSiAplic_obr
                && this.ControlaEstornoPL_obr == other.ControlaEstornoPL_obr
                && this.FiscFolha_obr == other.FiscFolha_obr
                && this.ParcCustaAdm_obr == other.ParcCustaAdm_obr
                && this.ConvenioBancoPg_obr == other.ConvenioBancoPg_obr
                && this.controlaValorLimite_obr == other.controlaValorLimite_obr
                && this.PorcInadimp_obr == other.PorcInadimp_obr
                && this.ControleSolicitacao_obr == other.ControleSolicitacao_obr
                && this.ObraTipoDepart_Obr == other.ObraTipoDepart_Obr
                && this.CodGrupoContabil_obr == other.CodGrupoContabil_obr
                && this.ControlaServExterno_obr == other.ControlaServExterno_obr
                && this.MaxParcelamento_obr == other.MaxParcelamento_obr
                && this.ModalidadesCartao_obr == other.ModalidadesCartao_obr
                && this.fiscControleFin_obr == other.fiscControleFin_obr
                && this.CodPesObra_obr == other.CodPesObra_obr
                && this.PorcTotPrecoUnitReducao_Obr == other.PorcTotPrecoUnitReducao_Obr
                && this.NumPcbAvulsoPIX_obr == other.NumPcbAvulsoPIX_obr;
        }

        /// <summary>
        /// Hashes every mapped column in declaration order, including both key parts. A new
        /// property must be added here as well, or records differing only in it will compare equal.
        /// </summary>
        public override Int32 GetHashCode()
        {
            // Every property is settable and hashed, so setting any column changes this value; an
            // instance whose columns change after it is placed in a hash-based collection may no
            // longer be found there.
            var hashCode = HashCode.Start;
            // Hashing starts with cod_obr and continues in declaration order, so the list can be
            // checked line by line against the properties and against Equals.
            hashCode = hashCode.Hash(this.cod_obr);
            hashCode = hashCode.Hash(this.Fisc_obr);
            hashCode = hashCode.Hash(this.descr_obr);
            hashCode = hashCode.Hash(this.ender_obr);
            hashCode = hashCode.Hash(this.setor_obr);
            hashCode = hashCode.Hash(this.cid_obr);
            hashCode = hashCode.Hash(this.uf_obr);
            hashCode = hashCode.Hash(this.cep_obr);
            hashCode = hashCode.Hash(this.dtini_obr);
            hashCode = hashCode.Hash(this.dtfim_obr);
            hashCode = hashCode.Hash(this.status_obr);
            hashCode = hashCode.Hash(this.fone_obr);
            hashCode = hashCode.Hash(this.fax_obr);
            hashCode = hashCode.Hash(this.CodGrupo_obr);
            hashCode = hashCode.Hash(this.TipoObra_obr);
            hashCode = hashCode.Hash(this.FiscRec_obr);
            hashCode = hashCode.Hash(this.enderEntr_obr);
            hashCode = hashCode.Hash(this.setorEntr_obr);
            hashCode = hashCode.Hash(this.cidEntr_obr);
            hashCode = hashCode.Hash(this.ufEntr_obr);
            hashCode = hashCode.Hash(this.cepEntr_obr);
            hashCode = hashCode.Hash(this.TipoOC_obr);
            hashCode = hashCode.Hash(this.EmpPaga_obr);
            hashCode = hashCode.Hash(this.EmpFatura_obr);
            hashCode = hashCode.Hash(this.CodObrNet_obr);
            hashCode = hashCode.Hash(this.CodCentroCustoNet_obr);
            hashCode = hashCode.Hash(this.CodEnderEntregaNet_obr);
            hashCode = hashCode.Hash(this.CodRegiaoNet_obr);
            hashCode = hashCode.Hash(this.DataCad_obr);
            hashCode = hashCode.Hash(this.UsrCad_obr);
            hashCode = hashCode.Hash(this.DataAlt_obr);
            hashCode = hashCode.Hash(this.UsrAlt_obr);
            hashCode = hashCode.Hash(this.Anexos_obr);
            hashCode = hashCode.Hash(this.CarenciaAtraso_obr);
            hashCode = hashCode.Hash(this.Multa_obr);
            hashCode = hashCode.Hash(this.Juros_obr);
            hashCode = hashCode.Hash(this.JurosContrato_obr);
            hashCode = hashCode.Hash(this.CorrecaoAtr_obr);
            hashCode = hashCode.Hash(this.TipoUtilFis_Obr);
            hashCode = hashCode.Hash(this.TipoUtilFin_Obr);
            hashCode = hashCode.Hash(this.FoneEntr_obr);
            hashCode = hashCode.Hash(this.FaxEntr_obr);
            hashCode = hashCode.Hash(this.MesReplanejar_obr);
            hashCode = hashCode.Hash(this.ContaPlc_obr);
            hashCode = hashCode.Hash(this.ContaBanco_obr);
            hashCode = hashCode.Hash(this.NumeroBanco_obr);
            hashCode = hashCode.Hash(this.Carteira_obr);
            hashCode = hashCode.Hash(this.LotacaoFolha_obr);
            hashCode = hashCode.Hash(this.CEI_obr);
            hashCode = hashCode.Hash(this.NumCid_obr);
            hashCode = hashCode.Hash(this.NumCidEntr_obr);
            hashCode = hashCode.Hash(this.PorcTolEntrega_obr);
            hashCode = hashCode.Hash(this.ContaBancoPg_obr);
            hashCode = hashCode.Hash(this.NumeroBancoPg_obr);
            // Empresa_obr, the second key part, is hashed at its declaration position, not next to
            // cod_obr.
            hashCode = hashCode.Hash(this.Empresa_obr);
            hashCode = hashCode.Hash(this.NumeroBancoAdm_obr);
            hashCode = hashCode.Hash(this.ContaBancoAdm_obr);
            hashCode = hashCode.Hash(this.CarteiraAdm_obr);
            hashCode = hashCode.Hash(this.ValidaFeriado_Obr);
            hashCode = hashCode.Hash(this.NumSet_obr);
            hashCode = hashCode.Hash(this.NumContEmpree_obr);
            hashCode = hashCode.Hash(this.NumEmpree_obr);
            hashCode = hashCode.Hash(this.ReajusteAnual_obr);
            hashCode = hashCode.Hash(this.DataLancamento_obr);
            hashCode = hashCode.Hash(this.NumCreci_obr);
            hashCode = hashCode.Hash(this.TipoCreci_obr);
            hashCode = hashCode.Hash(this.FimAnuncio_obr);
            hashCode = hashCode.Hash(this.DiaUtil_Obr);
            hashCode = hashCode.Hash(this.EmpresaIntermediadora_Obr);
            hashCode = hashCode.Hash(this.EmpSet_obr);
            hashCode = hashCode.Hash(this.CustoDesembolso_Obr);
            hashCode = hashCode.Hash(this.DDDFone_Obr);
            hashCode = hashCode.Hash(this.DDDFoneEntr_Obr);
            hashCode = hashCode.Hash(this.DDDFax_Obr);
            hashCode = hashCode.Hash(this.DDDFaxEnt_Obr);
            hashCode = hashCode.Hash(this.BoletoDetalhado_obr);
            hashCode = hashCode.Hash(this.PorcTxAdm_Obr);
            hashCode = hashCode.Hash(this.FecharMesAutomatico_obr);
            hashCode = hashCode.Hash(this.TipoCaucaoTxAdm_Obr);
            hashCode = hashCode.Hash(this.CaucaoTxAdm_Obr);
            hashCode = hashCode.Hash(this.ImpostosTxAdm_Obr);
            hashCode = hashCode.Hash(this.NumPcbObra_obr);
            hashCode = hashCode.Hash(this.NumPcbAdm_obr);
            hashCode = hashCode.Hash(this.NumPcbAvulso_obr);
            hashCode = hashCode.Hash(this.AtInat_obr);
            hashCode = hashCode.Hash(this.TipoTxAdm_Obr);
            hashCode = hashCode.Hash(this.ApropriarCustoDtPgto_Obr);
            hashCode = hashCode.Hash(this.ProcessoPago_Obr);
            hashCode = hashCode.Hash(this.NumeroBancoBI_obr);
            hashCode = hashCode.Hash(this.ContaBi_obr);
            hashCode = hashCode.Hash(this.PorcTotPrecoUnit_Obr);
            hashCode = hashCode.Hash(this.ApontSiAplic_obr);
            hashCode = hashCode.Hash(this.ControlaEstornoPL_obr);
            hashCode = hashCode.Hash(this.FiscFolha_obr);
            hashCode = hashCode.Hash(this.ParcCustaAdm_obr);
            hashCode = hashCode.Hash(this.ConvenioBancoPg_obr);
            hashCode = hashCode.Hash(this.controlaValorLimite_obr);
            hashCode = hashCode.Hash(this.PorcInadimp_obr);
            hashCode = hashCode.Hash(this.ControleSolicitacao_obr);
            hashCode = hashCode.Hash(this.ObraTipoDepart_Obr);
            hashCode = hashCode.Hash(this.CodGrupoContabil_obr);
            hashCode = hashCode.Hash(this.ControlaServExterno_obr);
            hashCode = hashCode.Hash(this.MaxParcelamento_obr);
            hashCode = hashCode.Hash(this.ModalidadesCartao_obr);
            hashCode = hashCode.Hash(this.fiscControleFin_obr);
            hashCode = hashCode.Hash(this.CodPesObra_obr);
            hashCode = hashCode.Hash(this.PorcTotPrecoUnitReducao_Obr);
            // Final column in the chain; a new column goes after this line, with a matching clause
            // at the end of Equals.
            hashCode = hashCode.Hash(this.NumPcbAvulsoPIX_obr);
            
            return hashCode;
        }

        /// <summary>
        /// Explicit interface member returning the runtime type to IDataBase callers.
        /// </summary>
        Type IDataBase.GetType()
        {
            // Inside the class, GetType binds to Object.GetType, because the explicit IDataBase
            // member is reachable only through the interface, so there is no recursion; for an
            // instance of a subclass it returns that subclass type.
            return this.GetType();
        }
    }
}
