' Declares, inside the abstract partial class _EmpRH that derives from SqlClientEntity, a private
' container with one Field per _erh-suffixed name, so the class's other Partial declarations can
' keep these Field objects together under a single type. The two Imports let names used here, such
' as SqlClientEntity and Field, be written without namespace qualification.
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EmpRH
    Inherits SqlClientEntity


    ''' <summary>
    ''' Private nested class: only code inside _EmpRH, including its other Partial declarations,
    ''' can reach these Field objects, and classes derived from _EmpRH cannot. Each property is
    ''' an auto-property with no initializer, so it holds Nothing until something assigns it,
    ''' and reading one before assignment yields Nothing rather than a Field.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Every property below is typed Field and stands on its own; none refers to another.
        ''' Declaration order therefore has no effect on behavior, and nothing stops two properties
        ''' from being assigned the same Field instance.
        ''' </summary>
        Public Property Empresa_erh As Field
        Public Property NatEst_erh As Field
        Public Property AtvEco_erh As Field
        Public Property CnaeFisc_erh As Field
        Public Property CodGPS_erh As Field
        Public Property CodFPAS_erh As Field
        Public Property CodTerc_erh As Field
        Public Property CodFGTS_erh As Field
        Public Property DtEncAtv_erh As Field
        ''' <summary>
        ''' Like every other entry, this holds a Field rather than a typed value, so the class puts
        ''' no range or type limit on what it represents. Any such check has to happen where the
        ''' Field is created or read.
        ''' </summary>
        Public Property PorcFGTS_erh As Field
        Public Property PorcEmp_erh As Field
        Public Property PorcSEBRAE_erh As Field
        Public Property PorcFAEREA_erh As Field
        Public Property PorcDPC_erh As Field
        Public Property PorcINCRA_erh As Field
        Public Property PorcSESI_erh As Field
        Public Property PorcSESC_erh As Field
        Public Property PorcSEST_erh As Field
        Public Property PorcSENAR_erh As Field
        Public Property PorcSENAI_erh As Field
        Public Property PorcSENAC_erh As Field
        Public Property PorcSENAT_erh As Field
        Public Property PorcEDUC_erh As Field
        Public Property PorcSESCOOP_erh As Field
        Public Property PartcPAT_erh As Field
        Public Property NumeroBancoFGTS_erh As Field
        Public Property ContaBancoFGTS_erh As Field
        Public Property BancoFGTS_erh As Field
        Public Property AgenciaFGTS_erh As Field
        Public Property PorcOutros_erh As Field
        Public Property PisPasep_erh As Field
        Public Property PorteEmp_erh As Field
        Public Property CodPesResp_erh As Field
        Public Property CodPesDir_erh As Field
        Public Property PorcTerc_erh As Field
        Public Property PorcSAT_erh As Field
        Public Property CodEmpRE_erh As Field
        Public Property CodEmpSeqRE_erh As Field
        Public Property MesComercial_erh As Field
        Public Property PorcINSSEmp_erh As Field
        Public Property MatINSS_erh As Field
        Public Property PorcMultaFGTS_erh As Field
        Public Property CodNatJur_erh As Field
        Public Property CodAtvEco_erh As Field
        ''' <summary>
        ''' Nothing in MyFields ties this property to Empresa_erh, so keeping the two consistent is
        ''' up to the code that assigns them.
        ''' </summary>
        Public Property EmpresaMatriz_erh As Field
        Public Property Tipo_erh As Field
        Public Property TipoContabil_erh As Field
        Public Property NomeAgFGTS_erh As Field
        Public Property NumEndFGTS_erh As Field
        Public Property NumBrrFGTS_erh As Field
        Public Property NumLogrFGTS_erh As Field
        Public Property NatDeclarante_erh As Field
        Public Property CodPesRespFolha_erh As Field
        Public Property CentralizarFGTS_erh As Field
        Public Property DataMesFolha_erh As Field
        Public Property DataUltMes_erh As Field
        Public Property UsrAprovMesFolha_erh As Field
        Public Property DataAprovMesFolha_erh As Field
        Public Property PorcFAP_erh As Field
        Public Property NumProcFAP_erh As Field
        Public Property NumProcRAT_erh As Field
        Public Property CodTercsSusp_erh As Field
        Public Property IndContribuicao_erh As Field
        Public Property TipoLotacaoTrib_erh As Field
        Public Property DtProducaoeSocial_erh As Field
        Public Property EnviarESocial_erh As Field
        Public Property TipoAmbienteES_erh As Field
        Public Property DataInicio_erh As Field
        ''' <summary>
        ''' A new entry added next to this one must also be assigned somewhere in _EmpRH before it
        ''' is read. Nothing in this declaration fills the properties.
        ''' </summary>
        Public Property PorcContribSocialFGTS_erh As Field
    End Class

End Class
