' Adds lazily built filter parameters to the nested WhereClause of the abstract, partial _Rescisao
' entity, which derives from SqlClientEntity. Each read-only property returns a WhereParameter
' taken from the member of TearOff with the same name, and keeps it in a backing field whose name
' ends in _W. The first read fetches and stores the value, and later reads return the stored
' reference, so a change a caller makes to the returned object through one read is still there on
' the next. The properties are independent: reading one never fills another's field, and no getter
' needs any other to be read first.
Imports Talledex.UAU.DAL

Imports System.Data.SqlClient

Partial Public MustInherit Class _Rescisao
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

        ''' <summary>
        ''' IndMesConvencao_Res shows the pattern every getter below repeats, so this trace covers
        ''' them all. On the first read _IndMesConvencao_Res_W is Nothing, so
        ''' TearOff.IndMesConvencao_Res is stored in it and returned. On the second read the field
        ''' is already set, the assignment is skipped, and the same reference comes back.
        ''' </summary>
        Public ReadOnly Property IndMesConvencao_Res() As WhereParameter
            Get
                ' The backing field itself serves as the "already fetched" marker, with no
                ' separate flag. If TearOff yields Nothing, the field stays Nothing, and the next
                ' read asks TearOff again instead of caching the empty result.
                If _IndMesConvencao_Res_W Is Nothing Then
                    ' This assignment is the only place that ties the cache to TearOff. Once it
                    ' has run, this property keeps handing out the stored object, even if reading
                    ' TearOff.IndMesConvencao_Res again would yield a different one.
                    _IndMesConvencao_Res_W = TearOff.IndMesConvencao_Res
                End If
                ' The getter returns the field rather than reading TearOff directly, which gives
                ' every caller one shared object. Any condition placed on it through one read is
                ' still attached when the property is read again.
                Return _IndMesConvencao_Res_W
            End Get
        End Property

        ''' <summary>
        ''' FimContratoExperiencia_Res pairs three names that share one stem: the property, the
        ''' field with _W appended, and the TearOff member. A rename has to change all three
        ''' together, or the getter will read or cache the wrong member.
        ''' </summary>
        Public ReadOnly Property FimContratoExperiencia_Res() As WhereParameter
            Get
                ' The test has to come before the fetch. If the assignment were moved above the
                ' If, every read would replace _FimContratoExperiencia_Res_W with a fresh value
                ' from TearOff and drop whatever a caller had set on the earlier object.
                If _FimContratoExperiencia_Res_W Is Nothing Then
                    _FimContratoExperiencia_Res_W = TearOff.FimContratoExperiencia_Res
                End If
                Return _FimContratoExperiencia_Res_W
            End Get
        End Property

        ''' <summary>
        ''' Two reads in a row, for example x = wc.ValorAdiantamento_Res and then y =
        ''' wc.ValorAdiantamento_Res, give x Is y = True. The second read finds
        ''' _ValorAdiantamento_Res_W already filled and returns it unchanged.
        ''' </summary>
        Public ReadOnly Property ValorAdiantamento_Res() As WhereParameter
            Get
                If _ValorAdiantamento_Res_W Is Nothing Then
                    _ValorAdiantamento_Res_W = TearOff.ValorAdiantamento_Res
                End If
                Return _ValorAdiantamento_Res_W
            End Get
        End Property

        ''' <summary>
        ''' The property has no setter, so code outside the getter cannot replace the cached
        ''' ValorFGTSAnt_Res parameter through it. Only the first read that gets a non-Nothing value
        ''' from TearOff fills _ValorFGTSAnt_Res_W.
        ''' </summary>
        Public ReadOnly Property ValorFGTSAnt_Res() As WhereParameter
            Get
                If _ValorFGTSAnt_Res_W Is Nothing Then
                    _ValorFGTSAnt_Res_W = TearOff.ValorFGTSAnt_Res
                End If
                Return _ValorFGTSAnt_Res_W
            End Get
        End Property

        ''' <summary>
        ''' TearOff is not touched for ValorFGTSMulta_Res until this getter is read. A caller that
        ''' never reads this property therefore never fetches or stores this parameter.
        ''' </summary>
        Public ReadOnly Property ValorFGTSMulta_Res() As WhereParameter
            Get
                If _ValorFGTSMulta_Res_W Is Nothing Then
                    _ValorFGTSMulta_Res_W = TearOff.ValorFGTSMulta_Res
                End If
                Return _ValorFGTSMulta_Res_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeHoraTrab_Res triggers at most one TearOff read for as long as _QtdeHoraTrab_Res_W
        ''' holds a non-Nothing value; every read after that returns from the field directly.
        ''' </summary>
        Public ReadOnly Property QtdeHoraTrab_Res() As WhereParameter
            Get
                If _QtdeHoraTrab_Res_W Is Nothing Then
                    _QtdeHoraTrab_Res_W = TearOff.QtdeHoraTrab_Res
                End If
                Return _QtdeHoraTrab_Res_W
            End Get
        End Property

        ''' <summary>
        ''' Reading ValorSalario_Res fills only _ValorSalario_Res_W. The neighbouring fields, such
        ''' as _ValorMedias_Res_W, stay Nothing until their own getters run, so the order in which a
        ''' caller reads these properties makes no difference.
        ''' </summary>
        Public ReadOnly Property ValorSalario_Res() As WhereParameter
            Get
                If _ValorSalario_Res_W Is Nothing Then
                    _ValorSalario_Res_W = TearOff.ValorSalario_Res
                End If
                Return _ValorSalario_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorMedias_Res() As WhereParameter
            Get
                If _ValorMedias_Res_W Is Nothing Then
                    _ValorMedias_Res_W = TearOff.ValorMedias_Res
                End If
                Return _ValorMedias_Res_W
            End Get
        End Property

        ''' <summary>
        ''' Semana_Res has the same WhereParameter return type as the value, flag and date
        ''' properties around it. The getter never looks at what kind of data the name refers to; it
        ''' only caches what TearOff hands back.
        ''' </summary>
        Public ReadOnly Property Semana_Res() As WhereParameter
            Get
                If _Semana_Res_W Is Nothing Then
                    _Semana_Res_W = TearOff.Semana_Res
                End If
                Return _Semana_Res_W
            End Get
        End Property

        Public ReadOnly Property DataMedia_Res() As WhereParameter
            Get
                If _DataMedia_Res_W Is Nothing Then
                    _DataMedia_Res_W = TearOff.DataMedia_Res
                End If
                Return _DataMedia_Res_W
            End Get
        End Property

        ''' <summary>
        ''' CalculaDSR_Res: if TearOff.CalculaDSR_Res yields Nothing, this getter returns Nothing.
        ''' The caller gets no placeholder object and has to allow for that before using the result.
        ''' </summary>
        Public ReadOnly Property CalculaDSR_Res() As WhereParameter
            Get
                If _CalculaDSR_Res_W Is Nothing Then
                    ' Fetching only inside the If keeps TearOff.CalculaDSR_Res to a single read
                    ' once it has produced an object. Any work that read involves is not repeated
                    ' on later calls.
                    _CalculaDSR_Res_W = TearOff.CalculaDSR_Res
                End If
                Return _CalculaDSR_Res_W
            End Get
        End Property

        Public ReadOnly Property NumMesesMedia_Res() As WhereParameter
            Get
                If _NumMesesMedia_Res_W Is Nothing Then
                    _NumMesesMedia_Res_W = TearOff.NumMesesMedia_Res
                End If
                Return _NumMesesMedia_Res_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeDiasDSR_Res follows the nine-line shape used throughout this class. A new filterable
        ''' name added here would need the same If Is Nothing test, the fetch from TearOff into a _W
        ''' field, and the return of that field.
        ''' </summary>
        Public ReadOnly Property QtdeDiasDSR_Res() As WhereParameter
            Get
                If _QtdeDiasDSR_Res_W Is Nothing Then
                    _QtdeDiasDSR_Res_W = TearOff.QtdeDiasDSR_Res
                End If
                Return _QtdeDiasDSR_Res_W
            End Get
        End Property

        Public ReadOnly Property DescValeTrans_Res() As WhereParameter
            Get
                If _DescValeTrans_Res_W Is Nothing Then
                    _DescValeTrans_Res_W = TearOff.DescValeTrans_Res
                End If
                Return _DescValeTrans_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorFixo_Res() As WhereParameter
            Get
                If _ValorFixo_Res_W Is Nothing Then
                    _ValorFixo_Res_W = TearOff.ValorFixo_Res
                End If
                Return _ValorFixo_Res_W
            End Get
        End Property

        ''' <summary>
        ''' For PagaDecTerceiro_Res, a sequence of read, change the object, read again yields the
        ''' changed object on the second read. The field holds the reference, not a copy taken at
        ''' the first read.
        ''' </summary>
        Public ReadOnly Property PagaDecTerceiro_Res() As WhereParameter
            Get
                If _PagaDecTerceiro_Res_W Is Nothing Then
                    _PagaDecTerceiro_Res_W = TearOff.PagaDecTerceiro_Res
                End If
                Return _PagaDecTerceiro_Res_W
            End Get
        End Property

        ''' <summary>
        ''' CodSaqueFGTS_Res caches exactly what TearOff.CodSaqueFGTS_Res returns, whatever its
        ''' state. Nothing in the getter checks or resets the object before handing it out.
        ''' </summary>
        Public ReadOnly Property CodSaqueFGTS_Res() As WhereParameter
            Get
                If _CodSaqueFGTS_Res_W Is Nothing Then
                    _CodSaqueFGTS_Res_W = TearOff.CodSaqueFGTS_Res
                End If
                Return _CodSaqueFGTS_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasFerColetivas_Res() As WhereParameter
            Get
                If _QtdeDiasFerColetivas_Res_W Is Nothing Then
                    _QtdeDiasFerColetivas_Res_W = TearOff.QtdeDiasFerColetivas_Res
                End If
                Return _QtdeDiasFerColetivas_Res_W
            End Get
        End Property

        ''' <summary>
        ''' HorasExtras_Res lets the name be used as an expression on the WhereClause without any
        ''' setup call first, because the getter builds its own value on demand.
        ''' </summary>
        Public ReadOnly Property HorasExtras_Res() As WhereParameter
            Get
                If _HorasExtras_Res_W Is Nothing Then
                    ' The right-hand side names the TearOff member explicitly. If a line here were
                    ' copied for a new property and this name were not edited, the new property
                    ' would silently share another name's source.
                    _HorasExtras_Res_W = TearOff.HorasExtras_Res
                End If
                Return _HorasExtras_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorMediasFerias_Res() As WhereParameter
            Get
                If _ValorMediasFerias_Res_W Is Nothing Then
                    _ValorMediasFerias_Res_W = TearOff.ValorMediasFerias_Res
                End If
                Return _ValorMediasFerias_Res_W
            End Get
        End Property

        Public ReadOnly Property MesAntFechado_Res() As WhereParameter
            Get
                If _MesAntFechado_Res_W Is Nothing Then
                    _MesAntFechado_Res_W = TearOff.MesAntFechado_Res
                End If
                Return _MesAntFechado_Res_W
            End Get
        End Property

        ''' <summary>
        ''' PagaMedia_Res, first read: the field is Nothing, TearOff.PagaMedia_Res is fetched,
        ''' stored and returned. Second read: the field is set, so the If body is skipped and the
        ''' stored reference is returned. The same two steps apply to every getter in this class.
        ''' </summary>
        Public ReadOnly Property PagaMedia_Res() As WhereParameter
            Get
                If _PagaMedia_Res_W Is Nothing Then
                    _PagaMedia_Res_W = TearOff.PagaMedia_Res
                End If
                Return _PagaMedia_Res_W
            End Get
        End Property

        Public ReadOnly Property TodosMeses_Res() As WhereParameter
            Get
                If _TodosMeses_Res_W Is Nothing Then
                    _TodosMeses_Res_W = TearOff.TodosMeses_Res
                End If
                Return _TodosMeses_Res_W
            End Get
        End Property

        Public ReadOnly Property ValeTransSalBase_Res() As WhereParameter
            Get
                If _ValeTransSalBase_Res_W Is Nothing Then
                    _ValeTransSalBase_Res_W = TearOff.ValeTransSalBase_Res
                End If
                Return _ValeTransSalBase_Res_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeDiasTrab_Res behaves the same however many times it is read after the first success.
        ''' The tenth read costs one Nothing test and one field return.
        ''' </summary>
        Public ReadOnly Property QtdeDiasTrab_Res() As WhereParameter
            Get
                If _QtdeDiasTrab_Res_W Is Nothing Then
                    _QtdeDiasTrab_Res_W = TearOff.QtdeDiasTrab_Res
                End If
                Return _QtdeDiasTrab_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorProvento_Res() As WhereParameter
            Get
                If _ValorProvento_Res_W Is Nothing Then
                    _ValorProvento_Res_W = TearOff.ValorProvento_Res
                End If
                Return _ValorProvento_Res_W
            End Get
        End Property

        ''' <summary>
        ''' ValorDesconto_Res and ValorLiquido_Res below use separate fields. Caching one of them
        ''' has no effect on whether the other has been fetched.
        ''' </summary>
        Public ReadOnly Property ValorDesconto_Res() As WhereParameter
            Get
                If _ValorDesconto_Res_W Is Nothing Then
                    _ValorDesconto_Res_W = TearOff.ValorDesconto_Res
                End If
                Return _ValorDesconto_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorLiquido_Res() As WhereParameter
            Get
                If _ValorLiquido_Res_W Is Nothing Then
                    _ValorLiquido_Res_W = TearOff.ValorLiquido_Res
                End If
                Return _ValorLiquido_Res_W
            End Get
        End Property

        ''' <summary>
        ''' ValorFGTS_Res is followed further down by ValorFGTSDecTerc_Res and ValorFGTSExtrato_Res.
        ''' Each of these names has its own field and its own TearOff member, so filters placed on
        ''' one do not appear on the others.
        ''' </summary>
        Public ReadOnly Property ValorFGTS_Res() As WhereParameter
            Get
                If _ValorFGTS_Res_W Is Nothing Then
                    _ValorFGTS_Res_W = TearOff.ValorFGTS_Res
                End If
                Return _ValorFGTS_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorTribINSS_Res() As WhereParameter
            Get
                If _ValorTribINSS_Res_W Is Nothing Then
                    _ValorTribINSS_Res_W = TearOff.ValorTribINSS_Res
                End If
                Return _ValorTribINSS_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTS_Res() As WhereParameter
            Get
                If _ValorTribFGTS_Res_W Is Nothing Then
                    _ValorTribFGTS_Res_W = TearOff.ValorTribFGTS_Res
                End If
                Return _ValorTribFGTS_Res_W
            End Get
        End Property

        ''' <summary>
        ''' ValorTribIRRF_Res: since the getter has no parameters, the only state it depends on is
        ''' _ValorTribIRRF_Res_W and TearOff.ValorTribIRRF_Res.
        ''' </summary>
        Public ReadOnly Property ValorTribIRRF_Res() As WhereParameter
            Get
                If _ValorTribIRRF_Res_W Is Nothing Then
                    _ValorTribIRRF_Res_W = TearOff.ValorTribIRRF_Res
                End If
                Return _ValorTribIRRF_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeFaltas_Res() As WhereParameter
            Get
                If _QtdeFaltas_Res_W Is Nothing Then
                    _QtdeFaltas_Res_W = TearOff.QtdeFaltas_Res
                End If
                Return _QtdeFaltas_Res_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqIRRF_Res() As WhereParameter
            Get
                If _PorcAliqIRRF_Res_W Is Nothing Then
                    _PorcAliqIRRF_Res_W = TearOff.PorcAliqIRRF_Res
                End If
                Return _PorcAliqIRRF_Res_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeHoraExt_Res keeps its parameter in _QtdeHoraExt_Res_W. If that field is set back to
        ''' Nothing from inside the class, the next read fetches a new object from TearOff.
        ''' </summary>
        Public ReadOnly Property QtdeHoraExt_Res() As WhereParameter
            Get
                If _QtdeHoraExt_Res_W Is Nothing Then
                    _QtdeHoraExt_Res_W = TearOff.QtdeHoraExt_Res
                End If
                Return _QtdeHoraExt_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeMesDecTerc_Res() As WhereParameter
            Get
                If _QtdeMesDecTerc_Res_W Is Nothing Then
                    _QtdeMesDecTerc_Res_W = TearOff.QtdeMesDecTerc_Res
                End If
                Return _QtdeMesDecTerc_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeMesesFerias_Res() As WhereParameter
            Get
                If _QtdeMesesFerias_Res_W Is Nothing Then
                    _QtdeMesesFerias_Res_W = TearOff.QtdeMesesFerias_Res
                End If
                Return _QtdeMesesFerias_Res_W
            End Get
        End Property

        ''' <summary>
        ''' ValorBaseFerias_Res returns whatever object was first obtained. Callers that need an
        ''' untouched parameter cannot get one through this property once an earlier caller has
        ''' changed the cached object.
        ''' </summary>
        Public ReadOnly Property ValorBaseFerias_Res() As WhereParameter
            Get
                If _ValorBaseFerias_Res_W Is Nothing Then
                    _ValorBaseFerias_Res_W = TearOff.ValorBaseFerias_Res
                End If
                Return _ValorBaseFerias_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorBaseDecTerc_Res() As WhereParameter
            Get
                If _ValorBaseDecTerc_Res_W Is Nothing Then
                    _ValorBaseDecTerc_Res_W = TearOff.ValorBaseDecTerc_Res
                End If
                Return _ValorBaseDecTerc_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTSDecTerc_Res() As WhereParameter
            Get
                If _ValorFGTSDecTerc_Res_W Is Nothing Then
                    _ValorFGTSDecTerc_Res_W = TearOff.ValorFGTSDecTerc_Res
                End If
                Return _ValorFGTSDecTerc_Res_W
            End Get
        End Property

        ''' <summary>
        ''' Complementar_Res is a flag-like name, but it is handled exactly like the numeric ones:
        ''' no conversion or default value is applied in the getter.
        ''' </summary>
        Public ReadOnly Property Complementar_Res() As WhereParameter
            Get
                If _Complementar_Res_W Is Nothing Then
                    _Complementar_Res_W = TearOff.Complementar_Res
                End If
                Return _Complementar_Res_W
            End Get
        End Property

        Public ReadOnly Property NumProc_Res() As WhereParameter
            Get
                If _NumProc_Res_W Is Nothing Then
                    _NumProc_Res_W = TearOff.NumProc_Res
                End If
                Return _NumProc_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorIndenizacaoAviso_Res() As WhereParameter
            Get
                If _ValorIndenizacaoAviso_Res_W Is Nothing Then
                    _ValorIndenizacaoAviso_Res_W = TearOff.ValorIndenizacaoAviso_Res
                End If
                Return _ValorIndenizacaoAviso_Res_W
            End Get
        End Property

        ''' <summary>
        ''' TipoRes_Res and TipoResContrato_Res further down are separate properties with separate
        ''' fields. Reading one does not populate the other's cache.
        ''' </summary>
        Public ReadOnly Property TipoRes_Res() As WhereParameter
            Get
                If _TipoRes_Res_W Is Nothing Then
                    _TipoRes_Res_W = TearOff.TipoRes_Res
                End If
                Return _TipoRes_Res_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Res() As WhereParameter
            Get
                If _UsrCad_Res_W Is Nothing Then
                    _UsrCad_Res_W = TearOff.UsrCad_Res
                End If
                Return _UsrCad_Res_W
            End Get
        End Property

        ''' <summary>
        ''' DataCad_Res: the getter applies no date handling. Any range or comparison is up to the
        ''' WhereParameter that TearOff supplies and to whatever the caller sets on it.
        ''' </summary>
        Public ReadOnly Property DataCad_Res() As WhereParameter
            Get
                If _DataCad_Res_W Is Nothing Then
                    _DataCad_Res_W = TearOff.DataCad_Res
                End If
                Return _DataCad_Res_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqInss_Res() As WhereParameter
            Get
                If _PorcAliqInss_Res_W Is Nothing Then
                    _PorcAliqInss_Res_W = TearOff.PorcAliqInss_Res
                End If
                Return _PorcAliqInss_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTSDecTerc_Res() As WhereParameter
            Get
                If _ValorTribFGTSDecTerc_Res_W Is Nothing Then
                    _ValorTribFGTSDecTerc_Res_W = TearOff.ValorTribFGTSDecTerc_Res
                End If
                Return _ValorTribFGTSDecTerc_Res_W
            End Get
        End Property

        ''' <summary>
        ''' PagarFGTSSefip_Res stores into _PagarFGTSSefip_Res_W only when that field is Nothing. An
        ''' object assigned to the field earlier inside the class is returned as is and is never
        ''' overwritten by TearOff.
        ''' </summary>
        Public ReadOnly Property PagarFGTSSefip_Res() As WhereParameter
            Get
                If _PagarFGTSSefip_Res_W Is Nothing Then
                    _PagarFGTSSefip_Res_W = TearOff.PagarFGTSSefip_Res
                End If
                Return _PagarFGTSSefip_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorSalFamilia_Res() As WhereParameter
            Get
                If _ValorSalFamilia_Res_W Is Nothing Then
                    _ValorSalFamilia_Res_W = TearOff.ValorSalFamilia_Res
                End If
                Return _ValorSalFamilia_Res_W
            End Get
        End Property

        Public ReadOnly Property TipoResContrato_Res() As WhereParameter
            Get
                If _TipoResContrato_Res_W Is Nothing Then
                    _TipoResContrato_Res_W = TearOff.TipoResContrato_Res
                End If
                Return _TipoResContrato_Res_W
            End Get
        End Property

        Public ReadOnly Property UsrGerGrrf_Res() As WhereParameter
            Get
                If _UsrGerGrrf_Res_W Is Nothing Then
                    ' The fetch is guarded by the preceding Is Nothing test. Without that test,
                    ' _UsrGerGrrf_Res_W would be reassigned on every read, and the returned object
                    ' could differ from one call to the next.
                    _UsrGerGrrf_Res_W = TearOff.UsrGerGrrf_Res
                End If
                Return _UsrGerGrrf_Res_W
            End Get
        End Property

        Public ReadOnly Property DataGerGrrf_Res() As WhereParameter
            Get
                If _DataGerGrrf_Res_W Is Nothing Then
                    _DataGerGrrf_Res_W = TearOff.DataGerGrrf_Res
                End If
                Return _DataGerGrrf_Res_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_Res() As WhereParameter
            Get
                If _EmpresaProc_Res_W Is Nothing Then
                    _EmpresaProc_Res_W = TearOff.EmpresaProc_Res
                End If
                Return _EmpresaProc_Res_W
            End Get
        End Property

        ''' <summary>
        ''' ObraProc_Res pairs with EmpresaProc_Res above as independent cached parameters. Each one
        ''' is fetched only when its own getter first runs.
        ''' </summary>
        Public ReadOnly Property ObraProc_Res() As WhereParameter
            Get
                If _ObraProc_Res_W Is Nothing Then
                    _ObraProc_Res_W = TearOff.ObraProc_Res
                End If
                Return _ObraProc_Res_W
            End Get
        End Property

        Public ReadOnly Property DataInicAviso_Res() As WhereParameter
            Get
                If _DataInicAviso_Res_W Is Nothing Then
                    _DataInicAviso_Res_W = TearOff.DataInicAviso_Res
                End If
                Return _DataInicAviso_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorRemuneracao_Res() As WhereParameter
            Get
                If _ValorRemuneracao_Res_W Is Nothing Then
                    _ValorRemuneracao_Res_W = TearOff.ValorRemuneracao_Res
                End If
                Return _ValorRemuneracao_Res_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeRemuneracao_Res returns the reference held in _QtdeRemuneracao_Res_W. Two callers
        ''' reading it get the same object, so each sees the other's changes.
        ''' </summary>
        Public ReadOnly Property QtdeRemuneracao_Res() As WhereParameter
            Get
                If _QtdeRemuneracao_Res_W Is Nothing Then
                    _QtdeRemuneracao_Res_W = TearOff.QtdeRemuneracao_Res
                End If
                Return _QtdeRemuneracao_Res_W
            End Get
        End Property

        Public ReadOnly Property DataPgto_Res() As WhereParameter
            Get
                If _DataPgto_Res_W Is Nothing Then
                    _DataPgto_Res_W = TearOff.DataPgto_Res
                End If
                Return _DataPgto_Res_W
            End Get
        End Property

        Public ReadOnly Property TipoSaldoSalario_Res() As WhereParameter
            Get
                If _TipoSaldoSalario_Res_W Is Nothing Then
                    _TipoSaldoSalario_Res_W = TearOff.TipoSaldoSalario_Res
                End If
                Return _TipoSaldoSalario_Res_W
            End Get
        End Property

        ''' <summary>
        ''' TipoCalculoFalta_Res: each read performs a Nothing test before returning. If the field
        ''' is still Nothing because TearOff gave Nothing, the test fails again and TearOff is asked
        ''' again on that read.
        ''' </summary>
        Public ReadOnly Property TipoCalculoFalta_Res() As WhereParameter
            Get
                If _TipoCalculoFalta_Res_W Is Nothing Then
                    _TipoCalculoFalta_Res_W = TearOff.TipoCalculoFalta_Res
                End If
                Return _TipoCalculoFalta_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorProvRemuneracao_Res() As WhereParameter
            Get
                If _ValorProvRemuneracao_Res_W Is Nothing Then
                    _ValorProvRemuneracao_Res_W = TearOff.ValorProvRemuneracao_Res
                End If
                Return _ValorProvRemuneracao_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorDescRemuneracao_Res() As WhereParameter
            Get
                If _ValorDescRemuneracao_Res_W Is Nothing Then
                    _ValorDescRemuneracao_Res_W = TearOff.ValorDescRemuneracao_Res
                End If
                Return _ValorDescRemuneracao_Res_W
            End Get
        End Property

        ''' <summary>
        ''' ValorMediasDecTerc_Res sits beside ValorMediasFerias_Res and ValorMediasFeriasVenc_Res.
        ''' The three names are cached in three separate fields and never share an object.
        ''' </summary>
        Public ReadOnly Property ValorMediasDecTerc_Res() As WhereParameter
            Get
                If _ValorMediasDecTerc_Res_W Is Nothing Then
                    _ValorMediasDecTerc_Res_W = TearOff.ValorMediasDecTerc_Res
                End If
                Return _ValorMediasDecTerc_Res_W
            End Get
        End Property

        Public ReadOnly Property DescValeTransEntregue_Res() As WhereParameter
            Get
                If _DescValeTransEntregue_Res_W Is Nothing Then
                    _DescValeTransEntregue_Res_W = TearOff.DescValeTransEntregue_Res
                End If
                Return _DescValeTransEntregue_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasUteisTrab_Res() As WhereParameter
            Get
                If _QtdeDiasUteisTrab_Res_W Is Nothing Then
                    _QtdeDiasUteisTrab_Res_W = TearOff.QtdeDiasUteisTrab_Res
                End If
                Return _QtdeDiasUteisTrab_Res_W
            End Get
        End Property

        ''' <summary>
        ''' CAP_Res keeps the short name exactly as written, with the same _Res suffix and _W field
        ''' suffix as the longer names. The getter pattern does not depend on name length.
        ''' </summary>
        Public ReadOnly Property CAP_Res() As WhereParameter
            Get
                If _CAP_Res_W Is Nothing Then
                    _CAP_Res_W = TearOff.CAP_Res
                End If
                Return _CAP_Res_W
            End Get
        End Property

        Public ReadOnly Property DataSefip_Res() As WhereParameter
            Get
                If _DataSefip_Res_W Is Nothing Then
                    _DataSefip_Res_W = TearOff.DataSefip_Res
                End If
                Return _DataSefip_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTSExtrato_Res() As WhereParameter
            Get
                If _ValorFGTSExtrato_Res_W Is Nothing Then
                    _ValorFGTSExtrato_Res_W = TearOff.ValorFGTSExtrato_Res
                End If
                Return _ValorFGTSExtrato_Res_W
            End Get
        End Property

        ''' <summary>
        ''' ValorMediasFeriasVenc_Res: the first successful read fixes the object for all later
        ''' reads, so anything a caller relies on being fresh has to be set on the returned object
        ''' each time.
        ''' </summary>
        Public ReadOnly Property ValorMediasFeriasVenc_Res() As WhereParameter
            Get
                If _ValorMediasFeriasVenc_Res_W Is Nothing Then
                    _ValorMediasFeriasVenc_Res_W = TearOff.ValorMediasFeriasVenc_Res
                End If
                Return _ValorMediasFeriasVenc_Res_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Res() As WhereParameter
            Get
                If _UsrAprov_Res_W Is Nothing Then
                    _UsrAprov_Res_W = TearOff.UsrAprov_Res
                End If
                Return _UsrAprov_Res_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_Res() As WhereParameter
            Get
                If _DataAprov_Res_W Is Nothing Then
                    _DataAprov_Res_W = TearOff.DataAprov_Res
                End If
                Return _DataAprov_Res_W
            End Get
        End Property

        ''' <summary>
        ''' Aprovada_Res is read through the same lazy getter as the dates UsrAprov_Res and
        ''' DataAprov_Res next to it. Filtering on all three means reading three properties and
        ''' getting three separate cached objects.
        ''' </summary>
        Public ReadOnly Property Aprovada_Res() As WhereParameter
            Get
                If _Aprovada_Res_W Is Nothing Then
                    _Aprovada_Res_W = TearOff.Aprovada_Res
                End If
                Return _Aprovada_Res_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Res() As WhereParameter
            Get
                If _Anexos_Res_W Is Nothing Then
                    _Anexos_Res_W = TearOff.Anexos_Res
                End If
                Return _Anexos_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasUteis_Res() As WhereParameter
            Get
                If _QtdeDiasUteis_Res_W Is Nothing Then
                    _QtdeDiasUteis_Res_W = TearOff.QtdeDiasUteis_Res
                End If
                Return _QtdeDiasUteis_Res_W
            End Get
        End Property

        ''' <summary>
        ''' DataPrevistaPgto_Res and DataPgto_Res above are separate properties. Caching one leaves
        ''' the other's field at Nothing until it is read.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_Res() As WhereParameter
            Get
                If _DataPrevistaPgto_Res_W Is Nothing Then
                    _DataPrevistaPgto_Res_W = TearOff.DataPrevistaPgto_Res
                End If
                Return _DataPrevistaPgto_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorSalBase_Res() As WhereParameter
            Get
                If _ValorSalBase_Res_W Is Nothing Then
                    _ValorSalBase_Res_W = TearOff.ValorSalBase_Res
                End If
                Return _ValorSalBase_Res_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_Res() As WhereParameter
            Get
                If _CodCargo_Res_W Is Nothing Then
                    _CodCargo_Res_W = TearOff.CodCargo_Res
                End If
                Return _CodCargo_Res_W
            End Get
        End Property

        ''' <summary>
        ''' NumFunc_Res returns Nothing only when TearOff.NumFunc_Res does. Otherwise every read
        ''' gives back the object stored at the first read.
        ''' </summary>
        Public ReadOnly Property NumFunc_Res() As WhereParameter
            Get
                If _NumFunc_Res_W Is Nothing Then
                    _NumFunc_Res_W = TearOff.NumFunc_Res
                End If
                Return _NumFunc_Res_W
            End Get
        End Property

        Public ReadOnly Property DataFimAviso_Res() As WhereParameter
            Get
                If _DataFimAviso_Res_W Is Nothing Then
                    _DataFimAviso_Res_W = TearOff.DataFimAviso_Res
                End If
                Return _DataFimAviso_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeAvisoPrevioTrab_Res() As WhereParameter
            Get
                If _QtdeAvisoPrevioTrab_Res_W Is Nothing Then
                    _QtdeAvisoPrevioTrab_Res_W = TearOff.QtdeAvisoPrevioTrab_Res
                End If
                Return _QtdeAvisoPrevioTrab_Res_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeAvisoPrevioTrabDesc_Res and QtdeAvisoPrevioTrabInd_Res below differ only in their
        ''' last part. A copy-paste slip between the field and TearOff names in either one would mix
        ''' up two parameters without any compile error, since both have the type WhereParameter.
        ''' </summary>
        Public ReadOnly Property QtdeAvisoPrevioTrabDesc_Res() As WhereParameter
            Get
                If _QtdeAvisoPrevioTrabDesc_Res_W Is Nothing Then
                    _QtdeAvisoPrevioTrabDesc_Res_W = TearOff.QtdeAvisoPrevioTrabDesc_Res
                End If
                Return _QtdeAvisoPrevioTrabDesc_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeAvisoPrevioTrabInd_Res() As WhereParameter
            Get
                If _QtdeAvisoPrevioTrabInd_Res_W Is Nothing Then
                    _QtdeAvisoPrevioTrabInd_Res_W = TearOff.QtdeAvisoPrevioTrabInd_Res
                End If
                Return _QtdeAvisoPrevioTrabInd_Res_W
            End Get
        End Property

        Public ReadOnly Property QtdeAvisoPrevioInd_Res() As WhereParameter
            Get
                If _QtdeAvisoPrevioInd_Res_W Is Nothing Then
                    _QtdeAvisoPrevioInd_Res_W = TearOff.QtdeAvisoPrevioInd_Res
                End If
                Return _QtdeAvisoPrevioInd_Res_W
            End Get
        End Property

        ''' <summary>
        ''' CodDep_Res is fetched on demand from TearOff.CodDep_Res and held in _CodDep_Res_W from
        ''' then on.
        ''' </summary>
        Public ReadOnly Property CodDep_Res() As WhereParameter
            Get
                If _CodDep_Res_W Is Nothing Then
                    _CodDep_Res_W = TearOff.CodDep_Res
                End If
                Return _CodDep_Res_W
            End Get
        End Property

        Public ReadOnly Property NumReintegracao_Res() As WhereParameter
            Get
                If _NumReintegracao_Res_W Is Nothing Then
                    _NumReintegracao_Res_W = TearOff.NumReintegracao_Res
                End If
                Return _NumReintegracao_Res_W
            End Get
        End Property

        Public ReadOnly Property NumSeqAvPr_Res() As WhereParameter
            Get
                If _NumSeqAvPr_Res_W Is Nothing Then
                    _NumSeqAvPr_Res_W = TearOff.NumSeqAvPr_Res
                End If
                Return _NumSeqAvPr_Res_W
            End Get
        End Property

        ''' <summary>
        ''' DataProjetada_Res follows the same fetch-once rule. A second read never consults TearOff
        ''' while the field holds a value.
        ''' </summary>
        Public ReadOnly Property DataProjetada_Res() As WhereParameter
            Get
                If _DataProjetada_Res_W Is Nothing Then
                    _DataProjetada_Res_W = TearOff.DataProjetada_Res
                End If
                Return _DataProjetada_Res_W
            End Get
        End Property

        Public ReadOnly Property BaseBrutaIRRF_Res() As WhereParameter
            Get
                If _BaseBrutaIRRF_Res_W Is Nothing Then
                    _BaseBrutaIRRF_Res_W = TearOff.BaseBrutaIRRF_Res
                End If
                Return _BaseBrutaIRRF_Res_W
            End Get
        End Property

        Public ReadOnly Property VlrDedIRRFPensao_Res() As WhereParameter
            Get
                If _VlrDedIRRFPensao_Res_W Is Nothing Then
                    _VlrDedIRRFPensao_Res_W = TearOff.VlrDedIRRFPensao_Res
                End If
                Return _VlrDedIRRFPensao_Res_W
            End Get
        End Property

        ''' <summary>
        ''' IndicaCalculoIRRF_Res: the field is checked, filled if empty, and then returned. All
        ''' three steps run on the first read, and only the check and the return run afterwards.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_Res() As WhereParameter
            Get
                If _IndicaCalculoIRRF_Res_W Is Nothing Then
                    _IndicaCalculoIRRF_Res_W = TearOff.IndicaCalculoIRRF_Res
                End If
                Return _IndicaCalculoIRRF_Res_W
            End Get
        End Property

        Public ReadOnly Property BaseBrutaIRRFDecterc_Res() As WhereParameter
            Get
                If _BaseBrutaIRRFDecterc_Res_W Is Nothing Then
                    _BaseBrutaIRRFDecterc_Res_W = TearOff.BaseBrutaIRRFDecterc_Res
                End If
                Return _BaseBrutaIRRFDecterc_Res_W
            End Get
        End Property

        Public ReadOnly Property VlrDedIRRFPensaoDecterc_Res() As WhereParameter
            Get
                If _VlrDedIRRFPensaoDecterc_Res_W Is Nothing Then
                    _VlrDedIRRFPensaoDecterc_Res_W = TearOff.VlrDedIRRFPensaoDecterc_Res
                End If
                Return _VlrDedIRRFPensaoDecterc_Res_W
            End Get
        End Property

        ''' <summary>
        ''' VlrDedIRRFDependente_Res is the last getter in the nested class and uses the same lazy
        ''' cache of TearOff.VlrDedIRRFDependente_Res in _VlrDedIRRFDependente_Res_W as all the
        ''' others.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFDependente_Res() As WhereParameter
            Get
                If _VlrDedIRRFDependente_Res_W Is Nothing Then
                    ' The value stored here is returned on every later read of
                    ' VlrDedIRRFDependente_Res, as long as it is not Nothing.
                    _VlrDedIRRFDependente_Res_W = TearOff.VlrDedIRRFDependente_Res
                End If
                Return _VlrDedIRRFDependente_Res_W
            End Get
        End Property

    End Class
#End Region

End Class
