' Holds the column field handles and the lazily built filter parameters for the _Rescisao entity,
' which builds on SqlClientEntity. The nested MyFields class is a plain holder with one
' UAUADODB.Field reference per column. Its properties store and return those references with no
' checks, so a getter read before its setter has run returns Nothing. The nested WhereClause class
' is bound to one BusinessEntity. It creates a single TearOffWhereParameter on first use. Each
' column property then asks that tear-off once and keeps the returned WhereParameter in its own _W
' field, so repeated reads on one WhereClause yield the same object and nothing is built until
' first read.
Partial Public MustInherit Class _Rescisao
	Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Private Class MyFields

        ''' <summary>
        ''' One backing reference per column. Each starts as Nothing and changes only when its
        ''' property setter stores a new reference.
        ''' </summary>
        Private _UsrGerGrrf_Res As UAUADODB.Field
        Private _DataGerGrrf_Res As UAUADODB.Field
        Private _EmpresaProc_Res As UAUADODB.Field
        Private _ObraProc_Res As UAUADODB.Field
        Private _DataInicAviso_Res As UAUADODB.Field
        Private _ValorRemuneracao_Res As UAUADODB.Field
        Private _QtdeRemuneracao_Res As UAUADODB.Field
        Private _DataPgto_Res As UAUADODB.Field
        Private _TipoSaldoSalario_Res As UAUADODB.Field
        Private _TipoCalculoFalta_Res As UAUADODB.Field
        Private _ValorProvRemuneracao_Res As UAUADODB.Field
        Private _ValorDescRemuneracao_Res As UAUADODB.Field
        Private _ValorMediasDecTerc_Res As UAUADODB.Field
        Private _DescValeTransEntregue_Res As UAUADODB.Field
        Private _QtdeDiasUteisTrab_Res As UAUADODB.Field
        Private _CAP_Res As UAUADODB.Field
        Private _DataSefip_Res As UAUADODB.Field
        Private _ValorFGTSExtrato_Res As UAUADODB.Field
        Private _ValorMediasFeriasVenc_Res As UAUADODB.Field
        Private _UsrAprov_Res As UAUADODB.Field
        Private _DataAprov_Res As UAUADODB.Field
        Private _Aprovada_Res As UAUADODB.Field
        Private _Anexos_Res As UAUADODB.Field
        Private _QtdeDiasUteis_Res As UAUADODB.Field
        Private _DataPrevistaPgto_Res As UAUADODB.Field
        Private _ValorSalBase_Res As UAUADODB.Field
        Private _CodCargo_Res As UAUADODB.Field
        Private _NumFunc_Res As UAUADODB.Field
        Private _DataFimAviso_Res As UAUADODB.Field
        Private _QtdeAvisoPrevioTrab_Res As UAUADODB.Field
        Private _QtdeAvisoPrevioTrabDesc_Res As UAUADODB.Field
        Private _QtdeAvisoPrevioTrabInd_Res As UAUADODB.Field
        Private _QtdeAvisoPrevioInd_Res As UAUADODB.Field
        Private _CodDep_Res As UAUADODB.Field
        Private _NumReintegracao_Res As UAUADODB.Field
        Private _NumSeqAvPr_Res As UAUADODB.Field
        Private _DataProjetada_Res As UAUADODB.Field
        Private _BaseBrutaIRRF_Res As UAUADODB.Field
        Private _VlrDedIRRFPensao_Res As UAUADODB.Field
        Private _IndicaCalculoIRRF_Res As UAUADODB.Field
        Private _BaseBrutaIRRFDecterc_Res As UAUADODB.Field
        Private _VlrDedIRRFPensaoDecterc_Res As UAUADODB.Field
        Private _VlrDedIRRFDependente_Res As UAUADODB.Field

        ''' <summary>
        ''' Every MyFields property has this shape: the getter returns the stored reference
        ''' unchanged and the setter replaces it. No two properties share a backing field, and
        ''' assigning Nothing is accepted and read back as Nothing.
        ''' </summary>
        Public Property UsrGerGrrf_Res() As UAUADODB.Field
            Get
                Return _UsrGerGrrf_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrGerGrrf_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The user and date holders are separate fields. Setting one does not fill in or clear the
        ''' other, so a caller that needs both set together must assign both.
        ''' </summary>
        Public Property DataGerGrrf_Res() As UAUADODB.Field
            Get
                Return _DataGerGrrf_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataGerGrrf_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The company and work holders are independent references. Nothing here checks that they
        ''' belong together.
        ''' </summary>
        Public Property EmpresaProc_Res() As UAUADODB.Field
            Get
                Return _EmpresaProc_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaProc_Res = Value
            End Set
        End Property

        Public Property ObraProc_Res() As UAUADODB.Field
            Get
                Return _ObraProc_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraProc_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The notice start date is not related by this class to DataFimAviso_Res or the notice
        ''' quantity holders. Any date or count consistency must come from the code that assigns and
        ''' reads them.
        ''' </summary>
        Public Property DataInicAviso_Res() As UAUADODB.Field
            Get
                Return _DataInicAviso_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataInicAviso_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The value and quantity holders for remuneration are separate fields. No product, total
        ''' or other derived value is computed here, so callers combine them themselves.
        ''' </summary>
        Public Property ValorRemuneracao_Res() As UAUADODB.Field
            Get
                Return _ValorRemuneracao_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorRemuneracao_Res = Value
            End Set
        End Property

        Public Property QtdeRemuneracao_Res() As UAUADODB.Field
            Get
                Return _QtdeRemuneracao_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeRemuneracao_Res = Value
            End Set
        End Property

        Public Property DataPgto_Res() As UAUADODB.Field
            Get
                Return _DataPgto_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataPgto_Res = Value
            End Set
        End Property

        Public Property TipoSaldoSalario_Res() As UAUADODB.Field
            Get
                Return _TipoSaldoSalario_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoSaldoSalario_Res = Value
            End Set
        End Property

        Public Property TipoCalculoFalta_Res() As UAUADODB.Field
            Get
                Return _TipoCalculoFalta_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoCalculoFalta_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The provision and discount remuneration holders are distinct from ValorRemuneracao_Res.
        ''' Changing one leaves the others as they were.
        ''' </summary>
        Public Property ValorProvRemuneracao_Res() As UAUADODB.Field
            Get
                Return _ValorProvRemuneracao_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorProvRemuneracao_Res = Value
            End Set
        End Property

        Public Property ValorDescRemuneracao_Res() As UAUADODB.Field
            Get
                Return _ValorDescRemuneracao_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorDescRemuneracao_Res = Value
            End Set
        End Property

        Public Property ValorMediasDecTerc_Res() As UAUADODB.Field
            Get
                Return _ValorMediasDecTerc_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorMediasDecTerc_Res = Value
            End Set
        End Property

        Public Property DescValeTransEntregue_Res() As UAUADODB.Field
            Get
                Return _DescValeTransEntregue_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DescValeTransEntregue_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' This holder and QtdeDiasUteis_Res are two different fields with no link between them in
        ''' this class.
        ''' </summary>
        Public Property QtdeDiasUteisTrab_Res() As UAUADODB.Field
            Get
                Return _QtdeDiasUteisTrab_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeDiasUteisTrab_Res = Value
            End Set
        End Property

        Public Property CAP_Res() As UAUADODB.Field
            Get
                Return _CAP_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CAP_Res = Value
            End Set
        End Property

        Public Property DataSefip_Res() As UAUADODB.Field
            Get
                Return _DataSefip_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataSefip_Res = Value
            End Set
        End Property

        Public Property ValorFGTSExtrato_Res() As UAUADODB.Field
            Get
                Return _ValorFGTSExtrato_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorFGTSExtrato_Res = Value
            End Set
        End Property

        Public Property ValorMediasFeriasVenc_Res() As UAUADODB.Field
            Get
                Return _ValorMediasFeriasVenc_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorMediasFeriasVenc_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The three approval holders (user, date, flag) are set one by one. Assigning Aprovada_Res
        ''' does not touch UsrAprov_Res or DataAprov_Res, so an approval written only partly stays
        ''' partly written.
        ''' </summary>
        Public Property UsrAprov_Res() As UAUADODB.Field
            Get
                Return _UsrAprov_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAprov_Res = Value
            End Set
        End Property

        Public Property DataAprov_Res() As UAUADODB.Field
            Get
                Return _DataAprov_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAprov_Res = Value
            End Set
        End Property

        Public Property Aprovada_Res() As UAUADODB.Field
            Get
                Return _Aprovada_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Aprovada_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' Like every other holder, this just keeps a Field reference. It does no loading, copying
        ''' or size checking of its own.
        ''' </summary>
        Public Property Anexos_Res() As UAUADODB.Field
            Get
                Return _Anexos_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Anexos_Res = Value
            End Set
        End Property

        Public Property QtdeDiasUteis_Res() As UAUADODB.Field
            Get
                Return _QtdeDiasUteis_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeDiasUteis_Res = Value
            End Set
        End Property

        Public Property DataPrevistaPgto_Res() As UAUADODB.Field
            Get
                Return _DataPrevistaPgto_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataPrevistaPgto_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The base salary holder is independent of the cargo and department holders that follow.
        ''' Pairing them is left to callers.
        ''' </summary>
        Public Property ValorSalBase_Res() As UAUADODB.Field
            Get
                Return _ValorSalBase_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorSalBase_Res = Value
            End Set
        End Property

        Public Property CodCargo_Res() As UAUADODB.Field
            Get
                Return _CodCargo_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodCargo_Res = Value
            End Set
        End Property

        Public Property NumFunc_Res() As UAUADODB.Field
            Get
                Return _NumFunc_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumFunc_Res = Value
            End Set
        End Property

        Public Property DataFimAviso_Res() As UAUADODB.Field
            Get
                Return _DataFimAviso_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataFimAviso_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The four notice quantity holders from here on have no shared total or ordering rule.
        ''' Setting one of them never changes another.
        ''' </summary>
        Public Property QtdeAvisoPrevioTrab_Res() As UAUADODB.Field
            Get
                Return _QtdeAvisoPrevioTrab_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeAvisoPrevioTrab_Res = Value
            End Set
        End Property

        Public Property QtdeAvisoPrevioTrabDesc_Res() As UAUADODB.Field
            Get
                Return _QtdeAvisoPrevioTrabDesc_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeAvisoPrevioTrabDesc_Res = Value
            End Set
        End Property

        Public Property QtdeAvisoPrevioTrabInd_Res() As UAUADODB.Field
            Get
                Return _QtdeAvisoPrevioTrabInd_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeAvisoPrevioTrabInd_Res = Value
            End Set
        End Property

        Public Property QtdeAvisoPrevioInd_Res() As UAUADODB.Field
            Get
                Return _QtdeAvisoPrevioInd_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeAvisoPrevioInd_Res = Value
            End Set
        End Property

        Public Property CodDep_Res() As UAUADODB.Field
            Get
                Return _CodDep_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodDep_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The reintegration and sequence holders are plain references. Uniqueness or ordering of
        ''' the numbers they point at is not enforced here.
        ''' </summary>
        Public Property NumReintegracao_Res() As UAUADODB.Field
            Get
                Return _NumReintegracao_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumReintegracao_Res = Value
            End Set
        End Property

        Public Property NumSeqAvPr_Res() As UAUADODB.Field
            Get
                Return _NumSeqAvPr_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumSeqAvPr_Res = Value
            End Set
        End Property

        Public Property DataProjetada_Res() As UAUADODB.Field
            Get
                Return _DataProjetada_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataProjetada_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' The IRRF base and deduction holders, plain and Decterc variants, are all separate
        ''' fields. No base minus deduction figure is derived in this class.
        ''' </summary>
        Public Property BaseBrutaIRRF_Res() As UAUADODB.Field
            Get
                Return _BaseBrutaIRRF_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _BaseBrutaIRRF_Res = Value
            End Set
        End Property

        Public Property VlrDedIRRFPensao_Res() As UAUADODB.Field
            Get
                Return _VlrDedIRRFPensao_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _VlrDedIRRFPensao_Res = Value
            End Set
        End Property

        ''' <summary>
        ''' Only the reference is stored. How the indicator is read is up to whoever reads the
        ''' Field.
        ''' </summary>
        Public Property IndicaCalculoIRRF_Res() As UAUADODB.Field
            Get
                Return _IndicaCalculoIRRF_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IndicaCalculoIRRF_Res = Value
            End Set
        End Property

        Public Property BaseBrutaIRRFDecterc_Res() As UAUADODB.Field
            Get
                Return _BaseBrutaIRRFDecterc_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _BaseBrutaIRRFDecterc_Res = Value
            End Set
        End Property

        Public Property VlrDedIRRFPensaoDecterc_Res() As UAUADODB.Field
            Get
                Return _VlrDedIRRFPensaoDecterc_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _VlrDedIRRFPensaoDecterc_Res = Value
            End Set
        End Property

        Public Property VlrDedIRRFDependente_Res() As UAUADODB.Field
            Get
                Return _VlrDedIRRFDependente_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _VlrDedIRRFDependente_Res = Value
            End Set
        End Property

    End Class

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Stores the entity as given, with no Nothing check. No TearOffWhereParameter or
        ''' WhereParameter is created here, so building a WhereClause costs nothing until a property
        ''' is first read.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
		End Sub
		
		''' <summary>
		''' Gives every column property below the same tear-off instance. That instance is bound to
		''' this WhereClause through the Me argument.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' On the first read the backing field is Nothing and the tear-off is created.
				' Every later read skips straight to the return, so the instance is never replaced
				' by this getter.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' Every filter property follows this pattern. On first read it fetches the parameter from
        ''' TearOff and caches it in the matching _W field. Later reads return the cached object
        ''' without asking TearOff again, so any state a caller sets on it is still there on the
        ''' next read.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Example: the first read of NumCapRH_Res finds _NumCapRH_Res_W is Nothing. It
                ' reads TearOff, creating the tear-off if no property has been read yet, and
                ' stores TearOff.NumCapRH_Res. A second read returns that same stored object.
                If _NumCapRH_Res_W Is Nothing Then
                    ' If the tear-off hands back Nothing, the cache stays Nothing and the next
                    ' read asks the tear-off again.
                    _NumCapRH_Res_W = TearOff.NumCapRH_Res
                End If
                Return _NumCapRH_Res_W
            End Get
        End Property

        ''' <summary>
        ''' Same first-read caching as NumCapRH_Res, with its own _Num_Res_W slot. Reading this
        ''' property does not fill the NumCapRH_Res cache.
        ''' </summary>
        Public ReadOnly Property Num_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Num_Res_W Is Nothing Then
                    _Num_Res_W = TearOff.Num_Res
                End If
                Return _Num_Res_W
            End Get
        End Property

        ''' <summary>
        ''' The two date properties that follow each keep a separate cache field. Reading one never
        ''' creates or reuses the other's parameter.
        ''' </summary>
        Public ReadOnly Property DataRescisao_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataRescisao_Res_W Is Nothing Then
                    _DataRescisao_Res_W = TearOff.DataRescisao_Res
                End If
                Return _DataRescisao_Res_W
            End Get
        End Property

        Public ReadOnly Property DataAviso_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAviso_Res_W Is Nothing Then
                    _DataAviso_Res_W = TearOff.DataAviso_Res
                End If
                Return _DataAviso_Res_W
            End Get
        End Property

        ''' <summary>
        ''' Cached the same way. The object stays tied to this WhereClause instance, so a new
        ''' WhereClause built for the same entity starts with an empty cache.
        ''' </summary>
        Public ReadOnly Property QtdeFerias_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _QtdeFerias_Res_W Is Nothing Then
                    _QtdeFerias_Res_W = TearOff.QtdeFerias_Res
                End If
                Return _QtdeFerias_Res_W
            End Get
        End Property

        Public ReadOnly Property ValorTetoINSS_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorTetoINSS_Res_W Is Nothing Then
                    _ValorTetoINSS_Res_W = TearOff.ValorTetoINSS_Res
                End If
                Return _ValorTetoINSS_Res_W
            End Get
        End Property

        ''' <summary>
        ''' IndenizacaoAviso_Res, Aviso_Res and AvisoIndenizado_Res have distinct cache slots and
        ''' distinct tear-off members, even though their names overlap.
        ''' </summary>
        Public ReadOnly Property IndenizacaoAviso_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _IndenizacaoAviso_Res_W Is Nothing Then
                    _IndenizacaoAviso_Res_W = TearOff.IndenizacaoAviso_Res
                End If
                Return _IndenizacaoAviso_Res_W
            End Get
        End Property

        Public ReadOnly Property Aviso_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Aviso_Res_W Is Nothing Then
                    _Aviso_Res_W = TearOff.Aviso_Res
                End If
                Return _Aviso_Res_W
            End Get
        End Property

        Public ReadOnly Property AvisoIndenizado_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AvisoIndenizado_Res_W Is Nothing Then
                    _AvisoIndenizado_Res_W = TearOff.AvisoIndenizado_Res
                End If
                Return _AvisoIndenizado_Res_W
            End Get
        End Property

        ''' <summary>
        ''' The last filter property in this group follows the same lazy caching. Its first read may
        ''' also be the one that creates the tear-off.
        ''' </summary>
        Public ReadOnly Property QtdeDiasAviso_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                If _QtdeDiasAviso_Res_W Is Nothing Then
                    _QtdeDiasAviso_Res_W = TearOff.QtdeDiasAviso_Res
                End If
                Return _QtdeDiasAviso_Res_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for filter parameters, all starting as Nothing. For each property above,
        ''' that Nothing is what makes its first read fetch from TearOff.
        ''' </summary>
        Private _NumCapRH_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Num_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataRescisao_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAviso_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeFerias_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorTetoINSS_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IndenizacaoAviso_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Aviso_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _AvisoIndenizado_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeDiasAviso_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IndMesConvencao_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _FimContratoExperiencia_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorAdiantamento_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorFGTSAnt_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorFGTSMulta_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeHoraTrab_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorSalario_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorMedias_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Semana_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataMedia_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CalculaDSR_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumMesesMedia_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeDiasDSR_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DescValeTrans_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorFixo_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PagaDecTerceiro_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodSaqueFGTS_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeDiasFerColetivas_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _HorasExtras_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorMediasFerias_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _MesAntFechado_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PagaMedia_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TodosMeses_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValeTransSalBase_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeDiasTrab_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorProvento_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorDesconto_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorLiquido_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorFGTS_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorTribINSS_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorTribFGTS_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorTribIRRF_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeFaltas_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcAliqIRRF_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeHoraExt_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeMesDecTerc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeMesesFerias_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorBaseFerias_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorBaseDecTerc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorFGTSDecTerc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Complementar_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumProc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorIndenizacaoAviso_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoRes_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrCad_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcAliqInss_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorTribFGTSDecTerc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PagarFGTSSefip_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorSalFamilia_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoResContrato_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' These slots follow the columns held in MyFields above, in the same order, each under the
        ''' column name with a _W suffix.
        ''' </summary>
        Private _UsrGerGrrf_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataGerGrrf_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _EmpresaProc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ObraProc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataInicAviso_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorRemuneracao_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeRemuneracao_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataPgto_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoSaldoSalario_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoCalculoFalta_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorProvRemuneracao_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorDescRemuneracao_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorMediasDecTerc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DescValeTransEntregue_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeDiasUteisTrab_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CAP_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataSefip_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorFGTSExtrato_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorMediasFeriasVenc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAprov_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAprov_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Aprovada_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Anexos_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeDiasUteis_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataPrevistaPgto_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorSalBase_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodCargo_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumFunc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataFimAviso_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeAvisoPrevioTrab_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeAvisoPrevioTrabDesc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeAvisoPrevioTrabInd_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeAvisoPrevioInd_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodDep_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumReintegracao_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumSeqAvPr_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataProjetada_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _BaseBrutaIRRF_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlrDedIRRFPensao_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IndicaCalculoIRRF_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _BaseBrutaIRRFDecterc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlrDedIRRFPensaoDecterc_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _VlrDedIRRFDependente_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' The entity passed to the constructor. This WhereClause keeps it for its lifetime and
		''' never reassigns it.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		
		''' <summary>
		''' Backing field for the TearOff property. It is Nothing until that property is first read,
		''' and the getter never replaces it afterwards.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class

#End Region	

End Class
