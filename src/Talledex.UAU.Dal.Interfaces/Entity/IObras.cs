/*
 * Maps table Obras through IDataBase with a two-part key: the string cod_obr and the int
 * Empresa_obr, which is declared far down the list, so a row is identified only by both together.
 * The other columns are strings, dates, decimals, ints and many byte settings; nullable value
 * types mark columns that may hold no value, while the plain ones always hold a number.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Obras")]
    public interface IObras : IDataBase
    {
        [Key]
        string cod_obr { get; set; }
        string Fisc_obr { get; set; }
        string descr_obr { get; set; }
        string ender_obr { get; set; }
        string setor_obr { get; set; }
        string cid_obr { get; set; }
        string uf_obr { get; set; }
        string cep_obr { get; set; }
        /// <summary>
        /// dtini_obr and dtfim_obr are non-nullable DateTime, so each row always has both, while
        /// DataCad_obr, DataAlt_obr, MesReplanejar_obr and DataLancamento_obr are nullable.
        /// </summary>
        DateTime dtini_obr { get; set; }
        DateTime dtfim_obr { get; set; }
        int status_obr { get; set; }
        string fone_obr { get; set; }
        string fax_obr { get; set; }
        string CodGrupo_obr { get; set; }
        int TipoObra_obr { get; set; }
        string FiscRec_obr { get; set; }
        string enderEntr_obr { get; set; }
        string setorEntr_obr { get; set; }
        string cidEntr_obr { get; set; }
        string ufEntr_obr { get; set; }
        string cepEntr_obr { get; set; }
        /// <summary>
        /// From here many int and decimal columns are nullable; before arithmetic check HasValue or
        /// use GetValueOrDefault, because lifted operators yield null when either side is null, so
        /// Multa_obr null plus 2 gives null rather than 2.
        /// </summary>
        int? TipoOC_obr { get; set; }
        int? EmpPaga_obr { get; set; }
        int? EmpFatura_obr { get; set; }
        string CodObrNet_obr { get; set; }
        string CodCentroCustoNet_obr { get; set; }
        string CodEnderEntregaNet_obr { get; set; }
        string CodRegiaoNet_obr { get; set; }
        DateTime? DataCad_obr { get; set; }
        string UsrCad_obr { get; set; }
        DateTime? DataAlt_obr { get; set; }
        string UsrAlt_obr { get; set; }
        int? Anexos_obr { get; set; }
        int? CarenciaAtraso_obr { get; set; }
        decimal? Multa_obr { get; set; }
        decimal? Juros_obr { get; set; }
        int JurosContrato_obr { get; set; }
        int CorrecaoAtr_obr { get; set; }
        int TipoUtilFis_Obr { get; set; }
        int TipoUtilFin_Obr { get; set; }
        string FoneEntr_obr { get; set; }
        string FaxEntr_obr { get; set; }
        DateTime? MesReplanejar_obr { get; set; }
        string ContaPlc_obr { get; set; }
        string ContaBanco_obr { get; set; }
        int? NumeroBanco_obr { get; set; }
        string Carteira_obr { get; set; }
        string LotacaoFolha_obr { get; set; }
        string CEI_obr { get; set; }
        int? NumCid_obr { get; set; }
        int? NumCidEntr_obr { get; set; }
        decimal? PorcTolEntrega_obr { get; set; }
        string ContaBancoPg_obr { get; set; }
        int? NumeroBancoPg_obr { get; set; }
        /// <summary>
        /// Empresa_obr is the second key-marked property and an int, while the Empresa_ properties
        /// in several sibling interfaces are short, whose range is only −32,768 to 32,767.
        /// </summary>
        [Key]
        int Empresa_obr { get; set; }
        int? NumeroBancoAdm_obr { get; set; }
        string ContaBancoAdm_obr { get; set; }
        string CarteiraAdm_obr { get; set; }
        int ValidaFeriado_Obr { get; set; }
        int? NumSet_obr { get; set; }
        string NumContEmpree_obr { get; set; }
        string NumEmpree_obr { get; set; }
        int ReajusteAnual_obr { get; set; }
        DateTime? DataLancamento_obr { get; set; }
        int? NumCreci_obr { get; set; }
        string TipoCreci_obr { get; set; }
        string FimAnuncio_obr { get; set; }
        /// <summary>
        /// DiaUtil_Obr and the other non-nullable byte properties hold 0 to 255; the byte? ones
        /// such as TipoCaucaoTxAdm_Obr and TipoTxAdm_Obr can also hold no value.
        /// </summary>
        byte DiaUtil_Obr { get; set; }
        int? EmpresaIntermediadora_Obr { get; set; }
        int? EmpSet_obr { get; set; }
        byte CustoDesembolso_Obr { get; set; }
        string DDDFone_Obr { get; set; }
        string DDDFoneEntr_Obr { get; set; }
        string DDDFax_Obr { get; set; }
        string DDDFaxEnt_Obr { get; set; }
        byte BoletoDetalhado_obr { get; set; }
        decimal? PorcTxAdm_Obr { get; set; }
        byte FecharMesAutomatico_obr { get; set; }
        byte? TipoCaucaoTxAdm_Obr { get; set; }
        /// <summary>
        /// CaucaoTxAdm_Obr and ImpostosTxAdm_Obr are non-nullable decimal, unlike the nullable
        /// PorcTxAdm_Obr just above, so they always yield a number.
        /// </summary>
        decimal CaucaoTxAdm_Obr { get; set; }
        decimal ImpostosTxAdm_Obr { get; set; }
        int? NumPcbObra_obr { get; set; }
        int? NumPcbAdm_obr { get; set; }
        int? NumPcbAvulso_obr { get; set; }
        byte AtInat_obr { get; set; }
        byte? TipoTxAdm_Obr { get; set; }
        byte ApropriarCustoDtPgto_Obr { get; set; }
        byte ProcessoPago_Obr { get; set; }
        int? NumeroBancoBI_obr { get; set; }
        string ContaBi_obr { get; set; }
        decimal? PorcTotPrecoUnit_Obr { get; set; }
        byte ApontSiAplic_obr { get; set; }
        byte ControlaEstornoPL_obr { get; set; }
        string FiscFolha_obr { get; set; }
        byte? ParcCustaAdm_obr { get; set; }
        string ConvenioBancoPg_obr { get; set; }
        byte controlaValorLimite_obr { get; set; }
        decimal? PorcInadimp_obr { get; set; }
        byte ControleSolicitacao_obr { get; set; }
        byte ObraTipoDepart_Obr { get; set; }
        string CodGrupoContabil_obr { get; set; }
        int ControlaServExterno_obr { get; set; }
        int? MaxParcelamento_obr { get; set; }
        string ModalidadesCartao_obr { get; set; }
        string fiscControleFin_obr { get; set; }
        int? CodPesObra_obr { get; set; }
        /// <summary>
        /// PorcTotPrecoUnitReducao_Obr is a nullable decimal like PorcTotPrecoUnit_Obr, and
        /// NumPcbAvulsoPIX_obr is a nullable int like the other NumPcb properties.
        /// </summary>
        decimal? PorcTotPrecoUnitReducao_Obr { get; set; }
        int? NumPcbAvulsoPIX_obr { get; set; }
    }
}
