/*
 * Maps table MapaProjeto through IDataBase, keyed only by Num_mpprj. Apart from the identity and
 * registration columns, most properties are float percentages and limits or int settings, and none
 * of the value-type properties is nullable, so each always carries a number.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("MapaProjeto")]
    public interface IMapaProjeto : IDataBase
    {
        [Key]
        int Num_mpprj { get; set; }
        int Empresa_mpprj { get; set; }
        string Descr_mpprj { get; set; }
        DateTime DataCad_mpprj { get; set; }
        string UsrCad_mpprj { get; set; }
        byte Anexos_mpprj { get; set; }
        int CorrigirCustoOrcado_mpprj { get; set; }
        string CodIdx_mpprj { get; set; }
        int RetroagirIdx_mpprj { get; set; }
        /// <summary>
        /// These percentage and limit values are float, which stores binary fractions with about
        /// seven significant digits: a rate of 0.65 reads back as 0.649999976, so exact comparisons
        /// or long sums can drift and results may need rounding before display or storage.
        /// </summary>
        float PorcProvManutencao_mpprj { get; set; }
        float PorcBaseIRPJ_mpprj { get; set; }
        float PorcBaseCSLL_mpprj { get; set; }
        float PorcAliqIRPJ_mpprj { get; set; }
        float PorcAliqCSLL_mpprj { get; set; }
        float PorcAliqPIS_mpprj { get; set; }
        float PorcAliqCOFINS_mpprj { get; set; }
        float ValLimiteAdicIRPJ_mpprj { get; set; }
        float PorcAliqAdicIRPJ_mpprj { get; set; }
        float PorcRETAliqIRPJ_mpprj { get; set; }
        float PorcRETAliqCSLL_mpprj { get; set; }
        float PorcRETAliqPIS_mpprj { get; set; }
        float PorcRETAliqCOFINS_mpprj { get; set; }
        float ValLimiteMajoracao_mpprj { get; set; }
        float PorcMajoracao_mpprj { get; set; }
        /// <summary>
        /// The int properties from here on hold settings as whole numbers with no nullable option,
        /// so at the type level a missing value cannot be told apart from zero.
        /// </summary>
        int CalculoAVPpeloPOC_mpprj { get; set; }
        string ObraFiscal_mppr { get; set; }
        int UsarControleFinanceiro_mpprj { get; set; }
        int TerrenoNaDataDeLancamento_mpprj { get; set; }
        int TipoProvisaoMntCustoIncorrido_mpprj { get; set; }
        int ProcessoNaoProvisionadoPelaDataPgto_mpprj { get; set; }
        int DataDeposito_mpprj { get; set; }
        int TerrenoNoCalculoManutencao_mpprj { get; set; }
        int ConsiderarCapDescAcres_mpprj { get; set; }
        int ConsiderarPermutaBaseImposto_mpprj { get; set; }
        int UtilizarConfigRETVenda_mpprj { get; set; }
        int NumRet_mpprj { get; set; }
        int NaoConsiderarUnidadeFracaoIdealZerada_mpprj { get; set; }
        int AvpAteHabite_mpprj { get; set; }
        int AvpTipoDesc_mpprj { get; set; }
        float ValAvpTaxaDesc_mpprj { get; set; }
        int ConsiderarConfigReceitaApuracao_mpprj { get; set; }
        int TipoReconhecimentoReceita_mpprj { get; set; }
        int TipoRegraCurtoLongoPrazo_mpprj { get; set; }
        int UsaObraFiscalProcessoPgto_mpprj { get; set; }
    }
}
