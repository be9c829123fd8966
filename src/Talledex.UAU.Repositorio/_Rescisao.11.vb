' Declares, inside the abstract entity _Rescisao built on SqlClientEntity, a private nested
' MyFields holder whose properties each keep one UAUADODB.Field, all named with a _Res suffix. No
' logic runs here: the properties are plain auto-properties with no initial value, so each stays
' Nothing until code of _Rescisao assigns it, and any read before that assignment yields Nothing.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
    Inherits SqlClientEntity

#Region "Attributes"
    Partial Private Class MyFields
        ''' <summary>
        ''' Since MyFields is Private, this and every other property here is reachable only from
        ''' code within _Rescisao; widening the access of MyFields would expose all of these fields
        ''' at once.
        ''' </summary>
        Public Property NumCapRH_Res As UAUADODB.Field
        Public Property Num_Res As UAUADODB.Field
        ''' <summary>
        ''' DataRescisao_Res and DataAviso_Res share the UAUADODB.Field type with every other entry,
        ''' so the declaration itself fixes no date type and no order between the two values.
        ''' </summary>
        Public Property DataRescisao_Res As UAUADODB.Field
        Public Property DataAviso_Res As UAUADODB.Field
        Public Property QtdeFerias_Res As UAUADODB.Field
        Public Property ValorTetoINSS_Res As UAUADODB.Field
        Public Property IndenizacaoAviso_Res As UAUADODB.Field
        Public Property Aviso_Res As UAUADODB.Field
        Public Property AvisoIndenizado_Res As UAUADODB.Field
        Public Property QtdeDiasAviso_Res As UAUADODB.Field
        Public Property IndMesConvencao_Res As UAUADODB.Field
        Public Property FimContratoExperiencia_Res As UAUADODB.Field
        Public Property ValorAdiantamento_Res As UAUADODB.Field
        Public Property ValorFGTSAnt_Res As UAUADODB.Field
        Public Property ValorFGTSMulta_Res As UAUADODB.Field
        Public Property QtdeHoraTrab_Res As UAUADODB.Field
        Public Property ValorSalario_Res As UAUADODB.Field
        Public Property ValorMedias_Res As UAUADODB.Field
        Public Property Semana_Res As UAUADODB.Field
        Public Property DataMedia_Res As UAUADODB.Field
        Public Property CalculaDSR_Res As UAUADODB.Field
        Public Property NumMesesMedia_Res As UAUADODB.Field
        Public Property QtdeDiasDSR_Res As UAUADODB.Field
        Public Property DescValeTrans_Res As UAUADODB.Field
        Public Property ValorFixo_Res As UAUADODB.Field
        Public Property PagaDecTerceiro_Res As UAUADODB.Field
        Public Property CodSaqueFGTS_Res As UAUADODB.Field
        Public Property QtdeDiasFerColetivas_Res As UAUADODB.Field
        Public Property HorasExtras_Res As UAUADODB.Field
        Public Property ValorMediasFerias_Res As UAUADODB.Field
        Public Property MesAntFechado_Res As UAUADODB.Field
        Public Property PagaMedia_Res As UAUADODB.Field
        Public Property TodosMeses_Res As UAUADODB.Field
        Public Property ValeTransSalBase_Res As UAUADODB.Field
        Public Property QtdeDiasTrab_Res As UAUADODB.Field
        ''' <summary>
        ''' ValorProvento_Res, ValorDesconto_Res and ValorLiquido_Res are independent Field slots;
        ''' nothing in this class keeps their values consistent with one another.
        ''' </summary>
        Public Property ValorProvento_Res As UAUADODB.Field
        Public Property ValorDesconto_Res As UAUADODB.Field
        Public Property ValorLiquido_Res As UAUADODB.Field
        Public Property ValorFGTS_Res As UAUADODB.Field
        Public Property ValorTribINSS_Res As UAUADODB.Field
        Public Property ValorTribFGTS_Res As UAUADODB.Field
        Public Property ValorTribIRRF_Res As UAUADODB.Field
        Public Property QtdeFaltas_Res As UAUADODB.Field
        Public Property PorcAliqIRRF_Res As UAUADODB.Field
        Public Property QtdeHoraExt_Res As UAUADODB.Field
        Public Property QtdeMesDecTerc_Res As UAUADODB.Field
        Public Property QtdeMesesFerias_Res As UAUADODB.Field
        Public Property ValorBaseFerias_Res As UAUADODB.Field
        Public Property ValorBaseDecTerc_Res As UAUADODB.Field
        Public Property ValorFGTSDecTerc_Res As UAUADODB.Field
        Public Property Complementar_Res As UAUADODB.Field
        Public Property NumProc_Res As UAUADODB.Field
        Public Property ValorIndenizacaoAviso_Res As UAUADODB.Field
        Public Property TipoRes_Res As UAUADODB.Field
        Public Property UsrCad_Res As UAUADODB.Field
        Public Property DataCad_Res As UAUADODB.Field
        Public Property PorcAliqInss_Res As UAUADODB.Field
        Public Property ValorTribFGTSDecTerc_Res As UAUADODB.Field
        Public Property PagarFGTSSefip_Res As UAUADODB.Field
        Public Property ValorSalFamilia_Res As UAUADODB.Field
        ''' <summary>
        ''' This is the last property in MyFields; a new one added here follows the same Public
        ''' Property name As UAUADODB.Field form and likewise starts out as Nothing.
        ''' </summary>
        Public Property TipoResContrato_Res As UAUADODB.Field
    End Class
#End Region

End Class
