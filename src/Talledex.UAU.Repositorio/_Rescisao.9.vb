Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic.CompilerServices


Partial Public MustInherit Class _Rescisao
    Inherits Talledex.UAU.DAL.SqlClientEntity
    
#Region "Parameters"
    Partial Public Class Parameters
        
        ''' <summary>
        ''' Each getter calls the factory on every read, and the class keeps no field. Take a
        ''' property into a local once, then set its value and append that same local, rather
        ''' than assume that two reads give the same object.
        ''' </summary>
        Public Shared ReadOnly Property ValorSalFamilia_Res As UAUADODB.Parameter
            Get
                ' The doubles use the ADO DataTypeEnum with a size of 18 and a Short 6, while
                ' every other property passes an SqlDbType and a single size. The two groups
                ' use different argument lists, so copying a neighbouring property also means
                ' copying its argument list. CType passes 6 as a Short rather than as the
                ' Integer a bare literal would be.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorSalFamilia_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoResContrato_Res As UAUADODB.Parameter
            Get
                ' TinyInt is an unsigned 8-bit type, so the code must lie between 0 and 255. A
                ' negative code or one above 255 cannot be carried by this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoResContrato_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrGerGrrf_Res As UAUADODB.Parameter
            Get
                ' For VarChar the size is the declared maximum length in characters. A user
                ' code of 8 characters fits; a ninth character goes beyond the declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrGerGrrf_Res", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataGerGrrf_Res As UAUADODB.Parameter
            Get
                ' SqlDbType.DateTime covers 1 January 1753 through 31 December 9999.
                ' DateTime.MinValue, year 1, lies outside that range. Fixed-width types such
                ' as this one pass 0 as the size because the type fixes their width.
                Return UAUADODBUtil.CriaADODBAParameter("@DataGerGrrf_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property EmpresaProc_Res As UAUADODB.Parameter
            Get
                ' SmallInt is signed 16-bit, so the value must lie between -32,768 and 32,767.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_Res", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property ObraProc_Res As UAUADODB.Parameter
            Get
                ' VarChar of 5 characters, the same width as CodCargo_Res and CodDep_Res.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_Res", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataInicAviso_Res As UAUADODB.Parameter
            Get
                ' Same DateTime range as the other dates. Nothing here checks that this date
                ' comes before DataFimAviso_Res.
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicAviso_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValorRemuneracao_Res As UAUADODB.Parameter
            Get
                ' Money value in the double group: size 18 with the Short 6, like the other
                ' amounts.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorRemuneracao_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeRemuneracao_Res As UAUADODB.Parameter
            Get
                ' A quantity, but it still uses the double group with 18 and 6 rather than an
                ' integer type, so fractional values are carried.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeRemuneracao_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property DataPgto_Res As UAUADODB.Parameter
            Get
                ' DateTime, so the value must fall between the years 1753 and 9999.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoSaldoSalario_Res As UAUADODB.Parameter
            Get
                ' TinyInt, so the value must lie between 0 and 255.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoSaldoSalario_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoCalculoFalta_Res As UAUADODB.Parameter
            Get
                ' TinyInt, so the value must lie between 0 and 255.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCalculoFalta_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValorProvRemuneracao_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorProvRemuneracao_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property ValorDescRemuneracao_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDescRemuneracao_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property ValorMediasDecTerc_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMediasDecTerc_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property DescValeTransEntregue_Res As UAUADODB.Parameter
            Get
                ' Bit carries only two states, so any value set here is treated as true or
                ' false.
                Return UAUADODBUtil.CriaADODBAParameter("@DescValeTransEntregue_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeDiasUteisTrab_Res As UAUADODB.Parameter
            Get
                ' The working-day count is a double with 18 and 6, not TinyInt like the notice
                ' counts, so fractional days are carried.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasUteisTrab_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property CAP_Res As UAUADODB.Parameter
            Get
                ' At 30 characters this is the widest text parameter in the class.
                Return UAUADODBUtil.CriaADODBAParameter("@CAP_Res", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataSefip_Res As UAUADODB.Parameter
            Get
                ' DateTime, so the value must fall between the years 1753 and 9999.
                Return UAUADODBUtil.CriaADODBAParameter("@DataSefip_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValorFGTSExtrato_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTSExtrato_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property ValorMediasFeriasVenc_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMediasFeriasVenc_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrAprov_Res As UAUADODB.Parameter
            Get
                ' Same 8-character width as UsrGerGrrf_Res. Keep the two alike if the user
                ' code length changes.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_Res", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAprov_Res As UAUADODB.Parameter
            Get
                ' DateTime, so the value must fall between the years 1753 and 9999.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Aprovada_Res As UAUADODB.Parameter
            Get
                ' Bit, two states only, like DescValeTransEntregue_Res.
                Return UAUADODBUtil.CriaADODBAParameter("@Aprovada_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Anexos_Res As UAUADODB.Parameter
            Get
                ' Anexos_Res is TinyInt, so the value must lie between 0 and 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeDiasUteis_Res As UAUADODB.Parameter
            Get
                ' Double with 18 and 6, like QtdeDiasUteisTrab_Res.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasUteis_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property DataPrevistaPgto_Res As UAUADODB.Parameter
            Get
                ' DateTime, so the value must fall between the years 1753 and 9999.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValorSalBase_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorSalBase_Res", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property CodCargo_Res As UAUADODB.Parameter
            Get
                ' VarChar of 5 characters. A sixth character goes beyond the declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_Res", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumFunc_Res As UAUADODB.Parameter
            Get
                ' Int is signed 32-bit and passes 0 as the size like the other fixed-width
                ' types.
                Return UAUADODBUtil.CriaADODBAParameter("@NumFunc_Res", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFimAviso_Res As UAUADODB.Parameter
            Get
                ' Same DateTime range as DataInicAviso_Res. Any ordering between the two dates
                ' is enforced outside this class.
                Return UAUADODBUtil.CriaADODBAParameter("@DataFimAviso_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeAvisoPrevioTrab_Res As UAUADODB.Parameter
            Get
                ' Notice-period counts are TinyInt. A count of 90 fits, but anything above 255
                ' or below 0 does not.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAvisoPrevioTrab_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeAvisoPrevioTrabDesc_Res As UAUADODB.Parameter
            Get
                ' TinyInt like the other notice counts, so 0 to 255 only.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAvisoPrevioTrabDesc_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeAvisoPrevioTrabInd_Res As UAUADODB.Parameter
            Get
                ' TinyInt like the other notice counts, so 0 to 255 only.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAvisoPrevioTrabInd_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property QtdeAvisoPrevioInd_Res As UAUADODB.Parameter
            Get
                ' TinyInt like the other notice counts, so 0 to 255 only.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAvisoPrevioInd_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodDep_Res As UAUADODB.Parameter
            Get
                ' VarChar of 5 characters, matching the other code fields.
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_Res", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumReintegracao_Res As UAUADODB.Parameter
            Get
                ' Int, signed 32-bit, with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao_Res", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumSeqAvPr_Res As UAUADODB.Parameter
            Get
                ' Int, signed 32-bit, with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeqAvPr_Res", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataProjetada_Res As UAUADODB.Parameter
            Get
                ' DateTime, so the value must fall between the years 1753 and 9999.
                Return UAUADODBUtil.CriaADODBAParameter("@DataProjetada_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property BaseBrutaIRRF_Res As UAUADODB.Parameter
            Get
                ' The IRRF base and deduction values pass 15 where the other doubles pass 18.
                ' Nothing here ties the two groups together, so keep each property's own value
                ' when editing or copying one.
                Return UAUADODBUtil.CriaADODBAParameter("@BaseBrutaIRRF_Res", UAUADODB.DataTypeEnum.adDouble, 15, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property VlrDedIRRFPensao_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFPensao_Res", UAUADODB.DataTypeEnum.adDouble, 15, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property IndicaCalculoIRRF_Res As UAUADODB.Parameter
            Get
                ' TinyInt, so this indicator must lie between 0 and 255.
                Return UAUADODBUtil.CriaADODBAParameter("@IndicaCalculoIRRF_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property BaseBrutaIRRFDecterc_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BaseBrutaIRRFDecterc_Res", UAUADODB.DataTypeEnum.adDouble, 15, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property VlrDedIRRFPensaoDecterc_Res As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFPensaoDecterc_Res", UAUADODB.DataTypeEnum.adDouble, 15, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property VlrDedIRRFDependente_Res As UAUADODB.Parameter
            Get
                ' This last property matches the last of the aligned column-name properties.
                ' Add new parameters here together with their column names so the two lists
                ' stay in step.
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFDependente_Res", UAUADODB.DataTypeEnum.adDouble, 15, CType(6,Short))
            End Get
        End Property
    End Class
#End Region
    
#Region "ColumnNames"
    '''<summary>
    '''Summary description for RescisaoColumnNames.
    '''</summary>
#If False Then
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None),  _
     Microsoft.VisualBasic.ComClass()>  _
    Partial Public Class RescisaoColumnNames
#Else
    <Microsoft.VisualBasic.ComClass()> Partial Public Class RescisaoColumnNames
#End If
        
        'NOTE: The following procedure is required by the COM Class Designer
        'It can be modified using the COM Class Designer.  Do not modify it
        'using the code editor.
        Public Sub New()
            ' COM clients can create this class only through a public constructor with no
            ' arguments. Sub New must stay public and parameterless even though it does
            ' nothing beyond the base call.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' These are instance properties, not Shared ones, because COM does not expose Shared
        ''' members. A COM client has to create a RescisaoColumnNames and read the names through
        ''' it. ComClass builds the COM interface from the public members, so a new public
        ''' property here becomes part of what COM clients see.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Res As String
            Get
                ' Each property returns exactly its own name as the column name. Callers that
                ' look fields up by this string depend on the spelling, so a rename must
                ' change the property, the string and the matching "@" parameter name
                ' together.
                Return "NumCapRH_Res"
            End Get
        End Property
        
        Public ReadOnly Property Num_Res As String
            Get
                Return "Num_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataRescisao_Res As String
            Get
                Return "DataRescisao_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataAviso_Res As String
            Get
                Return "DataAviso_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeFerias_Res As String
            Get
                Return "QtdeFerias_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorTetoINSS_Res As String
            Get
                Return "ValorTetoINSS_Res"
            End Get
        End Property
        
        Public ReadOnly Property IndenizacaoAviso_Res As String
            Get
                Return "IndenizacaoAviso_Res"
            End Get
        End Property
        
        Public ReadOnly Property Aviso_Res As String
            Get
                Return "Aviso_Res"
            End Get
        End Property
        
        Public ReadOnly Property AvisoIndenizado_Res As String
            Get
                Return "AvisoIndenizado_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeDiasAviso_Res As String
            Get
                Return "QtdeDiasAviso_Res"
            End Get
        End Property
        
        Public ReadOnly Property IndMesConvencao_Res As String
            Get
                Return "IndMesConvencao_Res"
            End Get
        End Property
        
        Public ReadOnly Property FimContratoExperiencia_Res As String
            Get
                Return "FimContratoExperiencia_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorAdiantamento_Res As String
            Get
                Return "ValorAdiantamento_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorFGTSAnt_Res As String
            Get
                Return "ValorFGTSAnt_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorFGTSMulta_Res As String
            Get
                Return "ValorFGTSMulta_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeHoraTrab_Res As String
            Get
                Return "QtdeHoraTrab_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorSalario_Res As String
            Get
                Return "ValorSalario_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorMedias_Res As String
            Get
                Return "ValorMedias_Res"
            End Get
        End Property
        
        Public ReadOnly Property Semana_Res As String
            Get
                Return "Semana_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataMedia_Res As String
            Get
                Return "DataMedia_Res"
            End Get
        End Property
        
        Public ReadOnly Property CalculaDSR_Res As String
            Get
                Return "CalculaDSR_Res"
            End Get
        End Property
        
        Public ReadOnly Property NumMesesMedia_Res As String
            Get
                Return "NumMesesMedia_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeDiasDSR_Res As String
            Get
                Return "QtdeDiasDSR_Res"
            End Get
        End Property
        
        Public ReadOnly Property DescValeTrans_Res As String
            Get
                Return "DescValeTrans_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorFixo_Res As String
            Get
                Return "ValorFixo_Res"
            End Get
        End Property
        
        Public ReadOnly Property PagaDecTerceiro_Res As String
            Get
                Return "PagaDecTerceiro_Res"
            End Get
        End Property
        
        Public ReadOnly Property CodSaqueFGTS_Res As String
            Get
                Return "CodSaqueFGTS_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeDiasFerColetivas_Res As String
            Get
                Return "QtdeDiasFerColetivas_Res"
            End Get
        End Property
        
        Public ReadOnly Property HorasExtras_Res As String
            Get
                Return "HorasExtras_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorMediasFerias_Res As String
            Get
                Return "ValorMediasFerias_Res"
            End Get
        End Property
        
        Public ReadOnly Property MesAntFechado_Res As String
            Get
                Return "MesAntFechado_Res"
            End Get
        End Property
        
        Public ReadOnly Property PagaMedia_Res As String
            Get
                Return "PagaMedia_Res"
            End Get
        End Property
        
        Public ReadOnly Property TodosMeses_Res As String
            Get
                Return "TodosMeses_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValeTransSalBase_Res As String
            Get
                Return "ValeTransSalBase_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeDiasTrab_Res As String
            Get
                Return "QtdeDiasTrab_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorProvento_Res As String
            Get
                Return "ValorProvento_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorDesconto_Res As String
            Get
                Return "ValorDesconto_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorLiquido_Res As String
            Get
                Return "ValorLiquido_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorFGTS_Res As String
            Get
                Return "ValorFGTS_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorTribINSS_Res As String
            Get
                Return "ValorTribINSS_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorTribFGTS_Res As String
            Get
                Return "ValorTribFGTS_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorTribIRRF_Res As String
            Get
                Return "ValorTribIRRF_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeFaltas_Res As String
            Get
                Return "QtdeFaltas_Res"
            End Get
        End Property
        
        Public ReadOnly Property PorcAliqIRRF_Res As String
            Get
                Return "PorcAliqIRRF_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeHoraExt_Res As String
            Get
                Return "QtdeHoraExt_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeMesDecTerc_Res As String
            Get
                Return "QtdeMesDecTerc_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeMesesFerias_Res As String
            Get
                Return "QtdeMesesFerias_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorBaseFerias_Res As String
            Get
                Return "ValorBaseFerias_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorBaseDecTerc_Res As String
            Get
                Return "ValorBaseDecTerc_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorFGTSDecTerc_Res As String
            Get
                Return "ValorFGTSDecTerc_Res"
            End Get
        End Property
        
        Public ReadOnly Property Complementar_Res As String
            Get
                Return "Complementar_Res"
            End Get
        End Property
        
        Public ReadOnly Property NumProc_Res As String
            Get
                Return "NumProc_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorIndenizacaoAviso_Res As String
            Get
                Return "ValorIndenizacaoAviso_Res"
            End Get
        End Property
        
        Public ReadOnly Property TipoRes_Res As String
            Get
                Return "TipoRes_Res"
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_Res As String
            Get
                Return "UsrCad_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataCad_Res As String
            Get
                Return "DataCad_Res"
            End Get
        End Property
        
        Public ReadOnly Property PorcAliqInss_Res As String
            Get
                Return "PorcAliqInss_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorTribFGTSDecTerc_Res As String
            Get
                Return "ValorTribFGTSDecTerc_Res"
            End Get
        End Property
        
        Public ReadOnly Property PagarFGTSSefip_Res As String
            Get
                Return "PagarFGTSSefip_Res"
            End Get
        End Property
        
        ''' <summary>
        ''' From here on the columns appear in the same order and under the same names as the
        ''' properties of Parameters. Each parameter name there is "@" followed by the string
        ''' returned here.
        ''' </summary>
        Public ReadOnly Property ValorSalFamilia_Res As String
            Get
                Return "ValorSalFamilia_Res"
            End Get
        End Property
        
        Public ReadOnly Property TipoResContrato_Res As String
            Get
                Return "TipoResContrato_Res"
            End Get
        End Property
        
        Public ReadOnly Property UsrGerGrrf_Res As String
            Get
                Return "UsrGerGrrf_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataGerGrrf_Res As String
            Get
                Return "DataGerGrrf_Res"
            End Get
        End Property
        
        Public ReadOnly Property EmpresaProc_Res As String
            Get
                Return "EmpresaProc_Res"
            End Get
        End Property
        
        Public ReadOnly Property ObraProc_Res As String
            Get
                Return "ObraProc_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataInicAviso_Res As String
            Get
                Return "DataInicAviso_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorRemuneracao_Res As String
            Get
                Return "ValorRemuneracao_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeRemuneracao_Res As String
            Get
                Return "QtdeRemuneracao_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataPgto_Res As String
            Get
                Return "DataPgto_Res"
            End Get
        End Property
        
        Public ReadOnly Property TipoSaldoSalario_Res As String
            Get
                Return "TipoSaldoSalario_Res"
            End Get
        End Property
        
        Public ReadOnly Property TipoCalculoFalta_Res As String
            Get
                Return "TipoCalculoFalta_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorProvRemuneracao_Res As String
            Get
                Return "ValorProvRemuneracao_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorDescRemuneracao_Res As String
            Get
                Return "ValorDescRemuneracao_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorMediasDecTerc_Res As String
            Get
                Return "ValorMediasDecTerc_Res"
            End Get
        End Property
        
        Public ReadOnly Property DescValeTransEntregue_Res As String
            Get
                Return "DescValeTransEntregue_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeDiasUteisTrab_Res As String
            Get
                Return "QtdeDiasUteisTrab_Res"
            End Get
        End Property
        
        Public ReadOnly Property CAP_Res As String
            Get
                Return "CAP_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataSefip_Res As String
            Get
                Return "DataSefip_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorFGTSExtrato_Res As String
            Get
                Return "ValorFGTSExtrato_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorMediasFeriasVenc_Res As String
            Get
                Return "ValorMediasFeriasVenc_Res"
            End Get
        End Property
        
        Public ReadOnly Property UsrAprov_Res As String
            Get
                Return "UsrAprov_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataAprov_Res As String
            Get
                Return "DataAprov_Res"
            End Get
        End Property
        
        Public ReadOnly Property Aprovada_Res As String
            Get
                Return "Aprovada_Res"
            End Get
        End Property
        
        Public ReadOnly Property Anexos_Res As String
            Get
                Return "Anexos_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeDiasUteis_Res As String
            Get
                Return "QtdeDiasUteis_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataPrevistaPgto_Res As String
            Get
                Return "DataPrevistaPgto_Res"
            End Get
        End Property
        
        Public ReadOnly Property ValorSalBase_Res As String
            Get
                Return "ValorSalBase_Res"
            End Get
        End Property
        
        Public ReadOnly Property CodCargo_Res As String
            Get
                Return "CodCargo_Res"
            End Get
        End Property
        
        Public ReadOnly Property NumFunc_Res As String
            Get
                Return "NumFunc_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataFimAviso_Res As String
            Get
                Return "DataFimAviso_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeAvisoPrevioTrab_Res As String
            Get
                Return "QtdeAvisoPrevioTrab_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeAvisoPrevioTrabDesc_Res As String
            Get
                Return "QtdeAvisoPrevioTrabDesc_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeAvisoPrevioTrabInd_Res As String
            Get
                Return "QtdeAvisoPrevioTrabInd_Res"
            End Get
        End Property
        
        Public ReadOnly Property QtdeAvisoPrevioInd_Res As String
            Get
                Return "QtdeAvisoPrevioInd_Res"
            End Get
        End Property
        
        Public ReadOnly Property CodDep_Res As String
            Get
                Return "CodDep_Res"
            End Get
        End Property
        
        Public ReadOnly Property NumReintegracao_Res As String
            Get
                Return "NumReintegracao_Res"
            End Get
        End Property
        
        Public ReadOnly Property NumSeqAvPr_Res As String
            Get
                Return "NumSeqAvPr_Res"
            End Get
        End Property
        
        Public ReadOnly Property DataProjetada_Res As String
            Get
                Return "DataProjetada_Res"
            End Get
        End Property
        
        Public ReadOnly Property BaseBrutaIRRF_Res As String
            Get
                Return "BaseBrutaIRRF_Res"
            End Get
        End Property
        
        Public ReadOnly Property VlrDedIRRFPensao_Res As String
            Get
                Return "VlrDedIRRFPensao_Res"
            End Get
        End Property
        
        Public ReadOnly Property IndicaCalculoIRRF_Res As String
            Get
                Return "IndicaCalculoIRRF_Res"
            End Get
        End Property
        
        Public ReadOnly Property BaseBrutaIRRFDecterc_Res As String
            Get
                Return "BaseBrutaIRRFDecterc_Res"
            End Get
        End Property
        
        Public ReadOnly Property VlrDedIRRFPensaoDecterc_Res As String
            Get
                Return "VlrDedIRRFPensaoDecterc_Res"
            End Get
        End Property
        
        ''' <summary>
        ''' VlrDedIRRFDependente_Res is the last entry in both lists. A column added to one list
        ''' belongs at the same position in the other, so the two keep their matching order.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFDependente_Res As String
            Get
                Return "VlrDedIRRFDependente_Res"
            End Get
        End Property
    End Class
#End Region
    
End Class
