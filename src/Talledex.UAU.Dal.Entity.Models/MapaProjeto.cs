/*
 * Represents one MapaProjeto row, a block of integer flags, strings and single-precision
 * percentages and limits, and gives it value equality. Equals(object) casts to IMapaProjeto and
 * passes the result to the typed Equals, which walks the properties in declaration order.
 * GetHashCode hashes those same properties in the same order. Besides IMapaProjeto, the class is
 * also declared as IDataBase.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("MapaProjeto")]
    [DataContract]
    public class MapaProjeto : IEquatable<IMapaProjeto>,
                               IMapaProjeto,
                               IDataBase
    {
        /// <summary>
        /// Num_mpprj is an int key, while the configuration models beside it use long keys. It
        /// still takes part in Equals and GetHashCode like any other field.
        /// </summary>
        [Key]
        public int Num_mpprj { get; set; }

        public int Empresa_mpprj { get; set; }

        public string Descr_mpprj { get; set; }

        /// <summary>
        /// DataCad_mpprj is a non-nullable DateTime and is DateTime.MinValue on a new instance. The
        /// == in Equals compares ticks and ignores DateTimeKind.
        /// </summary>
        public DateTime DataCad_mpprj { get; set; }

        public string UsrCad_mpprj { get; set; }

        /// <summary>
        /// Anexos_mpprj is a byte, so it holds 0 to 255. Assigning a larger integer needs an
        /// explicit cast, which wraps in an unchecked context and throws in a checked one.
        /// </summary>
        public byte Anexos_mpprj { get; set; }

        public int CorrigirCustoOrcado_mpprj { get; set; }

        public string CodIdx_mpprj { get; set; }

        public int RetroagirIdx_mpprj { get; set; }

        /// <summary>
        /// The percentages and limits below are single-precision floats. Values read back from the
        /// database can carry rounding, and since equality compares the exact float values, 0.1
        /// stored and 0.1 computed may not match.
        /// </summary>
        public float PorcProvManutencao_mpprj { get; set; }

        /// <summary>
        /// Like the other Porc and Val floats, this one is compared with float.Equals. Under
        /// float.Equals NaN equals NaN, unlike with ==, so two records holding NaN in the same
        /// field still compare equal.
        /// </summary>
        public float PorcBaseIRPJ_mpprj { get; set; }

        public float PorcBaseCSLL_mpprj { get; set; }

        public float PorcAliqIRPJ_mpprj { get; set; }

        public float PorcAliqCSLL_mpprj { get; set; }

        public float PorcAliqPIS_mpprj { get; set; }

        public float PorcAliqCOFINS_mpprj { get; set; }

        /// <summary>
        /// ValLimiteAdicIRPJ_mpprj is a limit held as a float, which keeps about seven significant
        /// digits. For example, 16777217f is stored as 16777216f, so those two limits compare
        /// equal.
        /// </summary>
        public float ValLimiteAdicIRPJ_mpprj { get; set; }

        public float PorcAliqAdicIRPJ_mpprj { get; set; }

        public float PorcRETAliqIRPJ_mpprj { get; set; }

        public float PorcRETAliqCSLL_mpprj { get; set; }

        public float PorcRETAliqPIS_mpprj { get; set; }

        public float PorcRETAliqCOFINS_mpprj { get; set; }

        public float ValLimiteMajoracao_mpprj { get; set; }

        public float PorcMajoracao_mpprj { get; set; }

        public int CalculoAVPpeloPOC_mpprj { get; set; }

        /// <summary>
        /// ObraFiscal_mppr is a string compared with ==, which is ordinal and case-sensitive, so
        /// values that differ only in letter case make records unequal.
        /// </summary>
        public string ObraFiscal_mppr { get; set; }

        public int UsarControleFinanceiro_mpprj { get; set; }

        /// <summary>
        /// The int flags from here to UsaObraFiscalProcessoPgto_mpprj are compared as whole
        /// numbers, so any two different values, such as 1 and 2, make records unequal.
        /// </summary>
        public int TerrenoNaDataDeLancamento_mpprj { get; set; }

        public int TipoProvisaoMntCustoIncorrido_mpprj { get; set; }

        public int ProcessoNaoProvisionadoPelaDataPgto_mpprj { get; set; }

        public int DataDeposito_mpprj { get; set; }

        public int TerrenoNoCalculoManutencao_mpprj { get; set; }

        public int ConsiderarCapDescAcres_mpprj { get; set; }

        public int ConsiderarPermutaBaseImposto_mpprj { get; set; }

        public int UtilizarConfigRETVenda_mpprj { get; set; }

        public int NumRet_mpprj { get; set; }

        public int NaoConsiderarUnidadeFracaoIdealZerada_mpprj { get; set; }

        public int AvpAteHabite_mpprj { get; set; }

        public int AvpTipoDesc_mpprj { get; set; }

        /// <summary>
        /// ValAvpTaxaDesc_mpprj is the only float outside the first block of percentages. It also
        /// goes through float.Equals, so 0.0f and -0.0f count as equal.
        /// </summary>
        public float ValAvpTaxaDesc_mpprj { get; set; }

        public int ConsiderarConfigReceitaApuracao_mpprj { get; set; }

        public int TipoReconhecimentoReceita_mpprj { get; set; }

        public int TipoRegraCurtoLongoPrazo_mpprj { get; set; }

        public int UsaObraFiscalProcessoPgto_mpprj { get; set; }

        public override bool Equals(object obj)
        {
            // A null obj, or one that does not implement IMapaProjeto, casts to null and yields
            // false. Any IMapaProjeto implementation, not only this class, is compared field by
            // field.
            return Equals(obj as IMapaProjeto);
        }

        /// <summary>
        /// Equality compares the same 44 fields that GetHashCode hashes; the floats are compared
        /// with Equals, in line with how they are hashed.
        /// </summary>
        public bool Equals(IMapaProjeto other)
        {
            if (other is null)
                return false;

            // The key Num_mpprj is checked first, so records with different keys are rejected at
            // the first comparison, before any string or float is looked at.
            return Num_mpprj == other.Num_mpprj
                && Empresa_mpprj == other.Empresa_mpprj
                && Descr_mpprj == other.Descr_mpprj
                && DataCad_mpprj == other.DataCad_mpprj
                && UsrCad_mpprj == other.UsrCad_mpprj
                && Anexos_mpprj == other.Anexos_mpprj
                && CorrigirCustoOrcado_mpprj == other.CorrigirCustoOrcado_mpprj
                && CodIdx_mpprj == other.CodIdx_mpprj
                && RetroagirIdx_mpprj == other.RetroagirIdx_mpprj
                && PorcProvManutencao_mpprj.Equals(other.PorcProvManutencao_mpprj)
                && PorcBaseIRPJ_mpprj.Equals(other.PorcBaseIRPJ_mpprj)
                && PorcBaseCSLL_mpprj.Equals(other.PorcBaseCSLL_mpprj)
                && PorcAliqIRPJ_mpprj.Equals(other.PorcAliqIRPJ_mpprj)
                && PorcAliqCSLL_mpprj.Equals(other.PorcAliqCSLL_mpprj)
                && PorcAliqPIS_mpprj.Equals(other.PorcAliqPIS_mpprj)
                && PorcAliqCOFINS_mpprj.Equals(other.PorcAliqCOFINS_mpprj)
                && ValLimiteAdicIRPJ_mpprj.Equals(other.ValLimiteAdicIRPJ_mpprj)
                && PorcAliqAdicIRPJ_mpprj.Equals(other.PorcAliqAdicIRPJ_mpprj)
                && PorcRETAliqIRPJ_mpprj.Equals(other.PorcRETAliqIRPJ_mpprj)
                && PorcRETAliqCSLL_mpprj.Equals(other.PorcRETAliqCSLL_mpprj)
                && PorcRETAliqPIS_mpprj.Equals(other.PorcRETAliqPIS_mpprj)
                && PorcRETAliqCOFINS_mpprj.Equals(other.PorcRETAliqCOFINS_mpprj)
                && ValLimiteMajoracao_mpprj.Equals(other.ValLimiteMajoracao_mpprj)
                && PorcMajoracao_mpprj.Equals(other.PorcMajoracao_mpprj)
                && CalculoAVPpeloPOC_mpprj == other.CalculoAVPpeloPOC_mpprj
                && ObraFiscal_mppr == other.ObraFiscal_mppr
                && UsarControleFinanceiro_mpprj == other.UsarControleFinanceiro_mpprj
                && TerrenoNaDataDeLancamento_mpprj == other.TerrenoNaDataDeLancamento_mpprj
                && TipoProvisaoMntCustoIncorrido_mpprj == other.TipoProvisaoMntCustoIncorrido_mpprj
                && ProcessoNaoProvisionadoPelaDataPgto_mpprj == other.ProcessoNaoProvisionadoPelaDataPgto_mpprj
                && DataDeposito_mpprj == other.DataDeposito_mpprj
                && TerrenoNoCalculoManutencao_mpprj == other.TerrenoNoCalculoManutencao_mpprj
                && ConsiderarCapDescAcres_mpprj == other.ConsiderarCapDescAcres_mpprj
                && ConsiderarPermutaBaseImposto_mpprj == other.ConsiderarPermutaBaseImposto_mpprj
                && UtilizarConfigRETVenda_mpprj == other.UtilizarConfigRETVenda_mpprj
                && NumRet_mpprj == other.NumRet_mpprj
                && NaoConsiderarUnidadeFracaoIdealZerada_mpprj == other.NaoConsiderarUnidadeFracaoIdealZerada_mpprj
                && AvpAteHabite_mpprj == other.AvpAteHabite_mpprj
                && AvpTipoDesc_mpprj == other.AvpTipoDesc_mpprj
                && ValAvpTaxaDesc_mpprj.Equals(other.ValAvpTaxaDesc_mpprj)
                && ConsiderarConfigReceitaApuracao_mpprj == other.ConsiderarConfigReceitaApuracao_mpprj
                && TipoReconhecimentoReceita_mpprj == other.TipoReconhecimentoReceita_mpprj
                && TipoRegraCurtoLongoPrazo_mpprj == other.TipoRegraCurtoLongoPrazo_mpprj
                && UsaObraFiscalProcessoPgto_mpprj == other.UsaObraFiscalProcessoPgto_mpprj;
        }

        public override int GetHashCode()
        {
            // Hashes the properties in the same order Equals compares them. A property added to
            // the class must go into both lists, or records that differ only in it will compare
            // equal and hash alike.
            return HashCode.Start
                .Hash(Num_mpprj)
                .Hash(Empresa_mpprj)
                .Hash(Descr_mpprj)
                .Hash(DataCad_mpprj)
                .Hash(UsrCad_mpprj)
                .Hash(Anexos_mpprj)
                .Hash(CorrigirCustoOrcado_mpprj)
                .Hash(CodIdx_mpprj)
                .Hash(RetroagirIdx_mpprj)
                .Hash(PorcProvManutencao_mpprj)
                .Hash(PorcBaseIRPJ_mpprj)
                .Hash(PorcBaseCSLL_mpprj)
                .Hash(PorcAliqIRPJ_mpprj)
                .Hash(PorcAliqCSLL_mpprj)
                .Hash(PorcAliqPIS_mpprj)
                .Hash(PorcAliqCOFINS_mpprj)
                .Hash(ValLimiteAdicIRPJ_mpprj)
                .Hash(PorcAliqAdicIRPJ_mpprj)
                .Hash(PorcRETAliqIRPJ_mpprj)
                .Hash(PorcRETAliqCSLL_mpprj)
                .Hash(PorcRETAliqPIS_mpprj)
                .Hash(PorcRETAliqCOFINS_mpprj)
                .Hash(ValLimiteMajoracao_mpprj)
                .Hash(PorcMajoracao_mpprj)
                .Hash(CalculoAVPpeloPOC_mpprj)
                .Hash(ObraFiscal_mppr)
                .Hash(UsarControleFinanceiro_mpprj)
                .Hash(TerrenoNaDataDeLancamento_mpprj)
                .Hash(TipoProvisaoMntCustoIncorrido_mpprj)
                .Hash(ProcessoNaoProvisionadoPelaDataPgto_mpprj)
                .Hash(DataDeposito_mpprj)
                .Hash(TerrenoNoCalculoManutencao_mpprj)
                .Hash(ConsiderarCapDescAcres_mpprj)
                .Hash(ConsiderarPermutaBaseImposto_mpprj)
                .Hash(UtilizarConfigRETVenda_mpprj)
                .Hash(NumRet_mpprj)
                .Hash(NaoConsiderarUnidadeFracaoIdealZerada_mpprj)
                .Hash(AvpAteHabite_mpprj)
                .Hash(AvpTipoDesc_mpprj)
                .Hash(ValAvpTaxaDesc_mpprj)
                .Hash(ConsiderarConfigReceitaApuracao_mpprj)
                .Hash(TipoReconhecimentoReceita_mpprj)
                .Hash(TipoRegraCurtoLongoPrazo_mpprj)
                .Hash(UsaObraFiscalProcessoPgto_mpprj);
        }
    }
}
