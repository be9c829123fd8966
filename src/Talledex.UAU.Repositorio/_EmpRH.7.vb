' Holds the text names of the _EmpRH entity's columns and builds command parameters for two of
' them. ColumnNames is the source: each column name is a string constant whose value is spelled
' exactly like its identifier. EmpRHColumnNames wraps each constant in a read-only instance
' property so COM clients can read the same text, since COM exposes only instance members.
' Parameters passes hand-written parameter names, types and sizes to
' UAUADODBUtil.CriaADODBAParameter. The members read no fields, so they can be called in any
' order.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EmpRH
	Inherits SqlClientEntity


       Partial Public Class Parameters


           Public Shared ReadOnly Property DataInicio_erh() As UAUADODB.Parameter
               Get
                   ' The text after "@" is a literal and is not built from
                   ' ColumnNames.DataInicio_erh, so it must be edited by hand whenever that
                   ' constant changes.
                   Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_erh", SqlDbType.DateTime, 0)
               End Get
           End Property

           ''' <summary>
           ''' Unlike DataInicio_erh, this parameter is described with the ADODB type enum rather
           ''' than SqlDbType. adDouble is an 8-byte floating-point type, which is why the size
           ''' argument is 8. A fourth argument is passed here that the DateTime parameter does not
           ''' take.
           ''' </summary>
           Public Shared ReadOnly Property PorcContribSocialFGTS_erh() As UAUADODB.Parameter
               Get
                   ' CShort(5) passes the 5 typed as Short rather than Integer.
                   ' "@PorcContribSocialFGTS_erh" is also a literal that must follow
                   ' ColumnNames.PorcContribSocialFGTS_erh if that name changes.
                   Return UAUADODBUtil.CriaADODBAParameter("@PorcContribSocialFGTS_erh", UAUADODB.DataTypeEnum.adDouble, 8, CShort(5))
               End Get
           End Property

       End Class

       ''' <summary>
       ''' ComClass makes the VB compiler generate a class interface that exposes these public
       ''' instance properties to COM. It needs the implicit public parameterless constructor, so
       ''' COM callers create an instance first and then read names from it. Because the properties
       ''' are read-only, no caller can change a name through this class.
       ''' </summary>
       <ComClass()> _
       Public Class EmpRHColumnNames

           ''' <summary>
           ''' Returns "Empresa_erh". Each getter in this class returns the ColumnNames constant of
           ''' the same name, so a COM caller reads EmpRHColumnNames.X where managed code reads
           ''' ColumnNames.X. Since the values are constants, the result is never Nothing or empty.
           ''' </summary>
           Public ReadOnly Property Empresa_erh() As String
               Get
                   Return ColumnNames.Empresa_erh
               End Get
           End Property

           Public ReadOnly Property NatEst_erh() As String
               Get
                   Return ColumnNames.NatEst_erh
               End Get
           End Property

           Public ReadOnly Property AtvEco_erh() As String
               Get
                   Return ColumnNames.AtvEco_erh
               End Get
           End Property

           Public ReadOnly Property CnaeFisc_erh() As String
               Get
                   Return ColumnNames.CnaeFisc_erh
               End Get
           End Property

           ''' <summary>
           ''' Nothing at compile time ties a getter to its own constant, because all values are
           ''' plain strings. A getter returning, say, ColumnNames.CodFPAS_erh here would build and
           ''' would give COM callers the wrong column.
           ''' </summary>
           Public ReadOnly Property CodGPS_erh() As String
               Get
                   Return ColumnNames.CodGPS_erh
               End Get
           End Property

           Public ReadOnly Property CodFPAS_erh() As String
               Get
                   Return ColumnNames.CodFPAS_erh
               End Get
           End Property

           Public ReadOnly Property CodTerc_erh() As String
               Get
                   Return ColumnNames.CodTerc_erh
               End Get
           End Property

           Public ReadOnly Property CodFGTS_erh() As String
               Get
                   Return ColumnNames.CodFGTS_erh
               End Get
           End Property

           Public ReadOnly Property DtEncAtv_erh() As String
               Get
                   Return ColumnNames.DtEncAtv_erh
               End Get
           End Property

           ''' <summary>
           ''' The constant is compiled into this getter. A changed ColumnNames value therefore
           ''' takes effect only after this assembly is rebuilt, and COM callers then get the new
           ''' text without being rebuilt themselves.
           ''' </summary>
           Public ReadOnly Property PorcFGTS_erh() As String
               Get
                   Return ColumnNames.PorcFGTS_erh
               End Get
           End Property

           Public ReadOnly Property PorcEmp_erh() As String
               Get
                   Return ColumnNames.PorcEmp_erh
               End Get
           End Property

           Public ReadOnly Property PorcSEBRAE_erh() As String
               Get
                   Return ColumnNames.PorcSEBRAE_erh
               End Get
           End Property

           Public ReadOnly Property PorcFAEREA_erh() As String
               Get
                   Return ColumnNames.PorcFAEREA_erh
               End Get
           End Property

           Public ReadOnly Property PorcDPC_erh() As String
               Get
                   Return ColumnNames.PorcDPC_erh
               End Get
           End Property

           Public ReadOnly Property PorcINCRA_erh() As String
               Get
                   Return ColumnNames.PorcINCRA_erh
               End Get
           End Property

           Public ReadOnly Property PorcSESI_erh() As String
               Get
                   Return ColumnNames.PorcSESI_erh
               End Get
           End Property

           Public ReadOnly Property PorcSESC_erh() As String
               Get
                   Return ColumnNames.PorcSESC_erh
               End Get
           End Property

           Public ReadOnly Property PorcSEST_erh() As String
               Get
                   Return ColumnNames.PorcSEST_erh
               End Get
           End Property

           Public ReadOnly Property PorcSENAR_erh() As String
               Get
                   Return ColumnNames.PorcSENAR_erh
               End Get
           End Property

           Public ReadOnly Property PorcSENAI_erh() As String
               Get
                   Return ColumnNames.PorcSENAI_erh
               End Get
           End Property

           Public ReadOnly Property PorcSENAC_erh() As String
               Get
                   Return ColumnNames.PorcSENAC_erh
               End Get
           End Property

           Public ReadOnly Property PorcSENAT_erh() As String
               Get
                   Return ColumnNames.PorcSENAT_erh
               End Get
           End Property

           Public ReadOnly Property PorcEDUC_erh() As String
               Get
                   Return ColumnNames.PorcEDUC_erh
               End Get
           End Property

           Public ReadOnly Property PorcSESCOOP_erh() As String
               Get
                   Return ColumnNames.PorcSESCOOP_erh
               End Get
           End Property

           Public ReadOnly Property PartcPAT_erh() As String
               Get
                   Return ColumnNames.PartcPAT_erh
               End Get
           End Property

           ''' <summary>
           ''' NumeroBancoFGTS_erh, ContaBancoFGTS_erh, BancoFGTS_erh and AgenciaFGTS_erh are four
           ''' distinct names. Each must map to its own constant and not to a neighbour with a
           ''' similar spelling.
           ''' </summary>
           Public ReadOnly Property NumeroBancoFGTS_erh() As String
               Get
                   Return ColumnNames.NumeroBancoFGTS_erh
               End Get
           End Property

           Public ReadOnly Property ContaBancoFGTS_erh() As String
               Get
                   Return ColumnNames.ContaBancoFGTS_erh
               End Get
           End Property

           Public ReadOnly Property BancoFGTS_erh() As String
               Get
                   Return ColumnNames.BancoFGTS_erh
               End Get
           End Property

           Public ReadOnly Property AgenciaFGTS_erh() As String
               Get
                   Return ColumnNames.AgenciaFGTS_erh
               End Get
           End Property

           Public ReadOnly Property PorcOutros_erh() As String
               Get
                   Return ColumnNames.PorcOutros_erh
               End Get
           End Property

           Public ReadOnly Property PisPasep_erh() As String
               Get
                   Return ColumnNames.PisPasep_erh
               End Get
           End Property

           Public ReadOnly Property PorteEmp_erh() As String
               Get
                   Return ColumnNames.PorteEmp_erh
               End Get
           End Property

           Public ReadOnly Property CodPesResp_erh() As String
               Get
                   Return ColumnNames.CodPesResp_erh
               End Get
           End Property

           Public ReadOnly Property CodPesDir_erh() As String
               Get
                   Return ColumnNames.CodPesDir_erh
               End Get
           End Property

           Public ReadOnly Property PorcTerc_erh() As String
               Get
                   Return ColumnNames.PorcTerc_erh
               End Get
           End Property

           Public ReadOnly Property PorcSAT_erh() As String
               Get
                   Return ColumnNames.PorcSAT_erh
               End Get
           End Property

           Public ReadOnly Property CodEmpRE_erh() As String
               Get
                   Return ColumnNames.CodEmpRE_erh
               End Get
           End Property

           Public ReadOnly Property CodEmpSeqRE_erh() As String
               Get
                   Return ColumnNames.CodEmpSeqRE_erh
               End Get
           End Property

           Public ReadOnly Property MesComercial_erh() As String
               Get
                   Return ColumnNames.MesComercial_erh
               End Get
           End Property

           Public ReadOnly Property PorcINSSEmp_erh() As String
               Get
                   Return ColumnNames.PorcINSSEmp_erh
               End Get
           End Property

           ''' <summary>
           ''' MatINSS_erh follows the same rule as its neighbours: the property name, the constant
           ''' name and the returned text are identical. For example, MatINSS_erh yields
           ''' "MatINSS_erh".
           ''' </summary>
           Public ReadOnly Property MatINSS_erh() As String
               Get
                   Return ColumnNames.MatINSS_erh
               End Get
           End Property

           Public ReadOnly Property PorcMultaFGTS_erh() As String
               Get
                   Return ColumnNames.PorcMultaFGTS_erh
               End Get
           End Property

           Public ReadOnly Property CodNatJur_erh() As String
               Get
                   Return ColumnNames.CodNatJur_erh
               End Get
           End Property

           Public ReadOnly Property CodAtvEco_erh() As String
               Get
                   Return ColumnNames.CodAtvEco_erh
               End Get
           End Property

           Public ReadOnly Property EmpresaMatriz_erh() As String
               Get
                   Return ColumnNames.EmpresaMatriz_erh
               End Get
           End Property

           ''' <summary>
           ''' Tipo_erh and TipoContabil_erh share a prefix but are separate constants. Code that
           ''' matches column text should compare whole names, because "Tipo_erh" is not a prefix of
           ''' "TipoContabil_erh" once the suffix is included.
           ''' </summary>
           Public ReadOnly Property Tipo_erh() As String
               Get
                   Return ColumnNames.Tipo_erh
               End Get
           End Property

           Public ReadOnly Property TipoContabil_erh() As String
               Get
                   Return ColumnNames.TipoContabil_erh
               End Get
           End Property

           Public ReadOnly Property NomeAgFGTS_erh() As String
               Get
                   Return ColumnNames.NomeAgFGTS_erh
               End Get
           End Property

           Public ReadOnly Property NumEndFGTS_erh() As String
               Get
                   Return ColumnNames.NumEndFGTS_erh
               End Get
           End Property

           Public ReadOnly Property NumBrrFGTS_erh() As String
               Get
                   Return ColumnNames.NumBrrFGTS_erh
               End Get
           End Property

           Public ReadOnly Property NumLogrFGTS_erh() As String
               Get
                   Return ColumnNames.NumLogrFGTS_erh
               End Get
           End Property

           Public ReadOnly Property NatDeclarante_erh() As String
               Get
                   Return ColumnNames.NatDeclarante_erh
               End Get
           End Property

           Public ReadOnly Property CodPesRespFolha_erh() As String
               Get
                   Return ColumnNames.CodPesRespFolha_erh
               End Get
           End Property

           Public ReadOnly Property CentralizarFGTS_erh() As String
               Get
                   Return ColumnNames.CentralizarFGTS_erh
               End Get
           End Property

           Public ReadOnly Property DataMesFolha_erh() As String
               Get
                   Return ColumnNames.DataMesFolha_erh
               End Get
           End Property

           Public ReadOnly Property DataUltMes_erh() As String
               Get
                   Return ColumnNames.DataUltMes_erh
               End Get
           End Property

           ''' <summary>
           ''' When a column is added, a constant and a property of the same name are both needed.
           ''' If the property is missing, the column stays unreachable from COM even though managed
           ''' code can still use the constant.
           ''' </summary>
           Public ReadOnly Property UsrAprovMesFolha_erh() As String
               Get
                   Return ColumnNames.UsrAprovMesFolha_erh
               End Get
           End Property

           Public ReadOnly Property DataAprovMesFolha_erh() As String
               Get
                   Return ColumnNames.DataAprovMesFolha_erh
               End Get
           End Property

           Public ReadOnly Property PorcFAP_erh() As String
               Get
                   Return ColumnNames.PorcFAP_erh
               End Get
           End Property

           Public ReadOnly Property NumProcFAP_erh() As String
               Get
                   Return ColumnNames.NumProcFAP_erh
               End Get
           End Property

           Public ReadOnly Property NumProcRAT_erh() As String
               Get
                   Return ColumnNames.NumProcRAT_erh
               End Get
           End Property

           Public ReadOnly Property CodTercsSusp_erh() As String
               Get
                   Return ColumnNames.CodTercsSusp_erh
               End Get
           End Property

           Public ReadOnly Property IndContribuicao_erh() As String
               Get
                   Return ColumnNames.IndContribuicao_erh
               End Get
           End Property

           Public ReadOnly Property TipoLotacaoTrib_erh() As String
               Get
                   Return ColumnNames.TipoLotacaoTrib_erh
               End Get
           End Property

           Public ReadOnly Property DtProducaoeSocial_erh() As String
               Get
                   Return ColumnNames.DtProducaoeSocial_erh
               End Get
           End Property

           Public ReadOnly Property EnviarESocial_erh() As String
               Get
                   Return ColumnNames.EnviarESocial_erh
               End Get
           End Property

           Public ReadOnly Property TipoAmbienteES_erh() As String
               Get
                   Return ColumnNames.TipoAmbienteES_erh
               End Get
           End Property

           ''' <summary>
           ''' This getter and Parameters.DataInicio_erh share a name but return different things:
           ''' this one returns the column text, and that one returns a parameter object whose name
           ''' adds "@" to this text.
           ''' </summary>
           Public ReadOnly Property DataInicio_erh() As String
               Get
                   Return ColumnNames.DataInicio_erh
               End Get
           End Property

           Public ReadOnly Property PorcContribSocialFGTS_erh() As String
               Get
                   Return ColumnNames.PorcContribSocialFGTS_erh
               End Get
           End Property

       End Class

       ''' <summary>
       ''' ComVisible(False) hides this class from COM, so COM clients go through EmpRHColumnNames
       ''' instead. Because these members are Const, callers in other assemblies copy each value at
       ''' compile time and see a changed value only after they are rebuilt.
       ''' </summary>
       <ComVisible(False)> Public Class ColumnNames

           ''' <summary>
           ''' Each value must stay spelled exactly as the column it names. The compiler checks only
           ''' that the identifier exists, never that the text matches a real column.
           ''' </summary>
           Public Const Empresa_erh As String = "Empresa_erh"
           Public Const NatEst_erh As String = "NatEst_erh"
           Public Const AtvEco_erh As String = "AtvEco_erh"
           Public Const CnaeFisc_erh As String = "CnaeFisc_erh"
           Public Const CodGPS_erh As String = "CodGPS_erh"
           Public Const CodFPAS_erh As String = "CodFPAS_erh"
           Public Const CodTerc_erh As String = "CodTerc_erh"
           Public Const CodFGTS_erh As String = "CodFGTS_erh"
           Public Const DtEncAtv_erh As String = "DtEncAtv_erh"
           Public Const PorcFGTS_erh As String = "PorcFGTS_erh"
           Public Const PorcEmp_erh As String = "PorcEmp_erh"
           Public Const PorcSEBRAE_erh As String = "PorcSEBRAE_erh"
           Public Const PorcFAEREA_erh As String = "PorcFAEREA_erh"
           Public Const PorcDPC_erh As String = "PorcDPC_erh"
           Public Const PorcINCRA_erh As String = "PorcINCRA_erh"
           Public Const PorcSESI_erh As String = "PorcSESI_erh"
           Public Const PorcSESC_erh As String = "PorcSESC_erh"
           Public Const PorcSEST_erh As String = "PorcSEST_erh"
           Public Const PorcSENAR_erh As String = "PorcSENAR_erh"
           Public Const PorcSENAI_erh As String = "PorcSENAI_erh"
           Public Const PorcSENAC_erh As String = "PorcSENAC_erh"
           Public Const PorcSENAT_erh As String = "PorcSENAT_erh"
           Public Const PorcEDUC_erh As String = "PorcEDUC_erh"
           Public Const PorcSESCOOP_erh As String = "PorcSESCOOP_erh"
           Public Const PartcPAT_erh As String = "PartcPAT_erh"
           Public Const NumeroBancoFGTS_erh As String = "NumeroBancoFGTS_erh"
           Public Const ContaBancoFGTS_erh As String = "ContaBancoFGTS_erh"
           Public Const BancoFGTS_erh As String = "BancoFGTS_erh"
           Public Const AgenciaFGTS_erh As String = "AgenciaFGTS_erh"
           Public Const PorcOutros_erh As String = "PorcOutros_erh"
           Public Const PisPasep_erh As String = "PisPasep_erh"
           Public Const PorteEmp_erh As String = "PorteEmp_erh"
           Public Const CodPesResp_erh As String = "CodPesResp_erh"
           Public Const CodPesDir_erh As String = "CodPesDir_erh"
           Public Const PorcTerc_erh As String = "PorcTerc_erh"
           ''' <summary>
           ''' The value repeats the identifier verbatim, so PorcSAT_erh is "PorcSAT_erh". Keeping
           ''' that pattern lets readers trust a constant's name as its text.
           ''' </summary>
           Public Const PorcSAT_erh As String = "PorcSAT_erh"
           Public Const CodEmpRE_erh As String = "CodEmpRE_erh"
           Public Const CodEmpSeqRE_erh As String = "CodEmpSeqRE_erh"
           Public Const MesComercial_erh As String = "MesComercial_erh"
           Public Const PorcINSSEmp_erh As String = "PorcINSSEmp_erh"
           Public Const MatINSS_erh As String = "MatINSS_erh"
           Public Const PorcMultaFGTS_erh As String = "PorcMultaFGTS_erh"
           Public Const CodNatJur_erh As String = "CodNatJur_erh"
           Public Const CodAtvEco_erh As String = "CodAtvEco_erh"
           Public Const EmpresaMatriz_erh As String = "EmpresaMatriz_erh"
           Public Const Tipo_erh As String = "Tipo_erh"
           Public Const TipoContabil_erh As String = "TipoContabil_erh"
           Public Const NomeAgFGTS_erh As String = "NomeAgFGTS_erh"
           Public Const NumEndFGTS_erh As String = "NumEndFGTS_erh"
           Public Const NumBrrFGTS_erh As String = "NumBrrFGTS_erh"
           Public Const NumLogrFGTS_erh As String = "NumLogrFGTS_erh"
           Public Const NatDeclarante_erh As String = "NatDeclarante_erh"
           Public Const CodPesRespFolha_erh As String = "CodPesRespFolha_erh"
           Public Const CentralizarFGTS_erh As String = "CentralizarFGTS_erh"
           Public Const DataMesFolha_erh As String = "DataMesFolha_erh"
           Public Const DataUltMes_erh As String = "DataUltMes_erh"
           Public Const UsrAprovMesFolha_erh As String = "UsrAprovMesFolha_erh"
           Public Const DataAprovMesFolha_erh As String = "DataAprovMesFolha_erh"
           Public Const PorcFAP_erh As String = "PorcFAP_erh"
           Public Const NumProcFAP_erh As String = "NumProcFAP_erh"
           Public Const NumProcRAT_erh As String = "NumProcRAT_erh"
           Public Const CodTercsSusp_erh As String = "CodTercsSusp_erh"
           Public Const IndContribuicao_erh As String = "IndContribuicao_erh"
           Public Const TipoLotacaoTrib_erh As String = "TipoLotacaoTrib_erh"
           Public Const DtProducaoeSocial_erh As String = "DtProducaoeSocial_erh"
           Public Const EnviarESocial_erh As String = "EnviarESocial_erh"
           Public Const TipoAmbienteES_erh As String = "TipoAmbienteES_erh"
           Public Const DataInicio_erh As String = "DataInicio_erh"
           ''' <summary>
           ''' This is the last of the 69 names, and EmpRHColumnNames has one property for each of
           ''' them in the same order. A new column needs a constant here and a matching property
           ''' there, plus an entry in Parameters if it is bound as a command value.
           ''' </summary>
           Public Const PorcContribSocialFGTS_erh As String = "PorcContribSocialFGTS_erh"

       End Class

End Class
