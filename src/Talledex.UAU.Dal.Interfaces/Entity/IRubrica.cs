/*
 * Describes a payroll-item row as plain get/set properties; unlike most entities here it neither
 * extends IDataBase nor carries a [Table] attribute, and its [Key] is the string CodESocial_PD,
 * not a number.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IRubrica
    {
        [Key]
        string CodESocial_PD { get; set; }
        /// <summary>
        /// The short and int codes that follow are ordinary properties; only CodESocial_PD is
        /// marked as key.
        /// </summary>
        short CodProvDesc_PD { get; set; }
        short CodEmp_PDEmp { get; set; }
        int NumCapRH_PDFunc { get; set; }
        string Descricao_PD { get; set; }
        string Tipo_PD { get; set; }
        byte TipoCalculo_PD { get; set; }
        string QtdeValor_PD { get; set; }
        int Porcentual_PD { get; set; }
        byte BaseCalculo_PD { get; set; }
        string HoraExtraDSR_PD { get; set; }
        int PorcDSR_PD { get; set; }
        /// <summary>
        /// Most yes/no style settings in this contract are bytes, so they accept values beyond 0
        /// and 1, while Retencao_PD and DiasTrab_PD below are real bools.
        /// </summary>
        byte RAIS_PD { get; set; }
        byte CategDirf_PD { get; set; }
        byte Rescisao_PD { get; set; }
        string Irrf_PD { get; set; }
        string Inss_PD { get; set; }
        string Fgts_PD { get; set; }
        byte DecTerceiro_PD { get; set; }
        byte Ferias_PD { get; set; }
        byte PensaoAl_PD { get; set; }
        byte ContSindical_PD { get; set; }
        byte BaseAdtoQuinz_PD { get; set; }
        byte AtInat_PD { get; set; }
        byte VerbaIrrf_PD { get; set; }
        byte VerbaDec_PD { get; set; }
        byte VerbaInss_PD { get; set; }
        byte Fixo_PD { get; set; }
        int ValorLimite_PD { get; set; }
        int ValorExterno_PD { get; set; }
        byte instituto_PD { get; set; }
        string UsrCad_PD { get; set; }
        DateTime DataCad_PD { get; set; }
        int CodEntidade_PD { get; set; }
        string Cap_PD { get; set; }
        byte IncImp_PD { get; set; }
        string UsrAlt_PD { get; set; }
        /// <summary>
        /// DataAlt_PD is a non-nullable DateTime, so an unset value reads as default(DateTime),
        /// 0001-01-01, rather than null.
        /// </summary>
        DateTime DataAlt_PD { get; set; }
        bool Retencao_PD { get; set; }
        string CodTv_PD { get; set; }
        int CodPesFav_PD { get; set; }
        string ChequeNominal_PD { get; set; }
        bool DiasTrab_PD { get; set; }
        string CodEventoRes_PD { get; set; }
        string CodEventoPonto_PD { get; set; }
        byte Anexos_PD { get; set; }
        byte Salario_PD { get; set; }
        string Natureza_PD { get; set; }
        /// <summary>
        /// Each of INSS, IRRF and FGTS has two separate int properties, one with the _PD suffix and
        /// one without, and a mapper treats them as distinct members.
        /// </summary>
        int NumProcINSS_PD { get; set; }
        int NumProcINSS { get; set; }
        int NumProcIRRF_PD { get; set; }
        int NumProcIRRF { get; set; }
        int NumProcFGTS_PD { get; set; }
        int NumProcFGTS { get; set; }
        byte VerbaIrrfPlr_PD { get; set; }
        string DiasHoras_PD { get; set; }
        /// <summary>
        /// These two strings carry the _Dep suffix instead of _PD.
        /// </summary>
        string CodDep_Dep { get; set; }
        string DescrDep_Dep { get; set; }
        int DiasTrabDescFolha_PD { get; set; }
        int DiasTrabDescAdiant_PD { get; set; }
        int DiasTrabDescRescisao_PD { get; set; }
        string CapEstorno_PD { get; set; }
        string CodIncINSS_PD { get; set; }
        string CodIncIRRF_PD { get; set; }
        string CodIncFGTS_PD { get; set; }
        byte ExtensaoDecisao_PD { get; set; }
        /// <summary>
        /// The validity start and end are non-nullable, so an open-ended range cannot be expressed
        /// as null and defaults to 0001-01-01 when unset.
        /// </summary>
        DateTime InicioValidade_PD { get; set; }
        DateTime TerminoValidade_PD { get; set; }
        string Observacao_PD { get; set; }


    }
}
