Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDesc
    Inherits SqlClientEntity

    Partial Private Class MyFields

        ''' <summary>
        ''' The accessors in MyFields pass the Field through with no checks. A setter accepts
        ''' Nothing, and a later read then returns Nothing.
        ''' </summary>
        Public Property UsrAlt_PD As UAUADODB.Field
            Get
                ' The getter hands back the reference last stored, so two reads with no set
                ' between them yield the same Field object, and a change made to that object
                ' through one read is seen through the other.
                Return _UsrAlt_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' The setter overwrites the reference outright. Nothing here keeps the previous
                ' Field or notifies any other member, so code still holding the old reference
                ' keeps working on the old object.
                _UsrAlt_PD = value
            End Set
        End Property

        ''' <summary>
        ''' From here down, every MyFields property has the UsrAlt_PD shape: one stored reference,
        ''' read or replaced with nothing else happening. A new column needs its own stored field.
        ''' If two properties shared one field, setting either would silently change what both
        ''' return.
        ''' </summary>
        Public Property DataAlt_PD As UAUADODB.Field
            Get
                Return _DataAlt_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataAlt_PD = value
            End Set
        End Property

        Public Property Retencao_PD As UAUADODB.Field
            Get
                Return _Retencao_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Retencao_PD = value
            End Set
        End Property

        ''' <summary>
        ''' CodTv_PD and CodPesFav_PD below keep separate references, so assigning one never affects
        ''' the other.
        ''' </summary>
        Public Property CodTv_PD As UAUADODB.Field
            Get
                Return _CodTv_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodTv_PD = value
            End Set
        End Property

        Public Property CodPesFav_PD As UAUADODB.Field
            Get
                Return _CodPesFav_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodPesFav_PD = value
            End Set
        End Property

        Public Property ChequeNominal_PD As UAUADODB.Field
            Get
                Return _ChequeNominal_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ChequeNominal_PD = value
            End Set
        End Property

        ''' <summary>
        ''' DiasTrab_PD and the three DiasTrabDesc properties further down each store their own
        ''' reference, so setting one leaves the others as they were despite the shared prefix.
        ''' </summary>
        Public Property DiasTrab_PD As UAUADODB.Field
            Get
                Return _DiasTrab_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DiasTrab_PD = value
            End Set
        End Property

        Public Property CodEventoRes_PD As UAUADODB.Field
            Get
                Return _CodEventoRes_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodEventoRes_PD = value
            End Set
        End Property

        Public Property CodEventoPonto_PD As UAUADODB.Field
            Get
                Return _CodEventoPonto_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodEventoPonto_PD = value
            End Set
        End Property

        Public Property Anexos_PD As UAUADODB.Field
            Get
                Return _Anexos_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Anexos_PD = value
            End Set
        End Property

        Public Property Salario_PD As UAUADODB.Field
            Get
                Return _Salario_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Salario_PD = value
            End Set
        End Property

        Public Property Natureza_PD As UAUADODB.Field
            Get
                Return _Natureza_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Natureza_PD = value
            End Set
        End Property

        ''' <summary>
        ''' NumProcINSS_PD, NumProcIRRF_PD and NumProcFGTS_PD are three independent slots, and the
        ''' CodInc trio below works the same way. Assigning a Field to one slot of a trio does not
        ''' fill the other two.
        ''' </summary>
        Public Property NumProcINSS_PD As UAUADODB.Field
            Get
                Return _NumProcINSS_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProcINSS_PD = value
            End Set
        End Property

        Public Property NumProcIRRF_PD As UAUADODB.Field
            Get
                Return _NumProcIRRF_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProcIRRF_PD = value
            End Set
        End Property

        Public Property NumProcFGTS_PD As UAUADODB.Field
            Get
                Return _NumProcFGTS_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProcFGTS_PD = value
            End Set
        End Property

        Public Property VerbaIrrfPlr_PD As UAUADODB.Field
            Get
                Return _VerbaIrrfPlr_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VerbaIrrfPlr_PD = value
            End Set
        End Property

        Public Property DiasHoras_PD As UAUADODB.Field
            Get
                Return _DiasHoras_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DiasHoras_PD = value
            End Set
        End Property

        Public Property CodIncINSS_PD As UAUADODB.Field
            Get
                Return _CodIncINSS_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodIncINSS_PD = value
            End Set
        End Property

        Public Property CodIncIRRF_PD As UAUADODB.Field
            Get
                Return _CodIncIRRF_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodIncIRRF_PD = value
            End Set
        End Property

        Public Property CodIncFGTS_PD As UAUADODB.Field
            Get
                Return _CodIncFGTS_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodIncFGTS_PD = value
            End Set
        End Property

        Public Property ExtensaoDecisao_PD As UAUADODB.Field
            Get
                Return _ExtensaoDecisao_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ExtensaoDecisao_PD = value
            End Set
        End Property

        ''' <summary>
        ''' The start and end Fields are stored separately, and nothing here pairs or compares them,
        ''' so each must be assigned on its own.
        ''' </summary>
        Public Property InicioValidade_PD As UAUADODB.Field
            Get
                Return _InicioValidade_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _InicioValidade_PD = value
            End Set
        End Property

        Public Property TerminoValidade_PD As UAUADODB.Field
            Get
                Return _TerminoValidade_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TerminoValidade_PD = value
            End Set
        End Property

        Public Property DiasTrabDescFolha_PD As UAUADODB.Field
            Get
                Return _DiasTrabDescFolha_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DiasTrabDescFolha_PD = value
            End Set
        End Property

        Public Property DiasTrabDescAdiant_PD As UAUADODB.Field
            Get
                Return _DiasTrabDescAdiant_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DiasTrabDescAdiant_PD = value
            End Set
        End Property

        Public Property DiasTrabDescRescisao_PD As UAUADODB.Field
            Get
                Return _DiasTrabDescRescisao_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DiasTrabDescRescisao_PD = value
            End Set
        End Property

        ''' <summary>
        ''' CapEstorno_PD is its own slot. MyFields has no property named Cap_PD, so this one is
        ''' unrelated to the Cap_PD filter in WhereClause.
        ''' </summary>
        Public Property CapEstorno_PD As UAUADODB.Field
            Get
                Return _CapEstorno_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapEstorno_PD = value
            End Set
        End Property

        Public Property Observacao_PD As UAUADODB.Field
            Get
                Return _Observacao_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Observacao_PD = value
            End Set
        End Property

        Public Property Alocacao_PD As UAUADODB.Field
            Get
                Return _Alocacao_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Alocacao_PD = value
            End Set
        End Property

        Public Property AlocacaoDiasTrabDesc_PD As UAUADODB.Field
            Get
                Return _AlocacaoDiasTrabDesc_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _AlocacaoDiasTrabDesc_PD = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last accessor in MyFields. Like the rest, it pairs with a WhereClause
        ''' backing field of the same name plus _W, here _IncImp_PD_W.
        ''' </summary>
        Public Property IncImp_PD As UAUADODB.Field
            Get
                Return _IncImp_PD
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IncImp_PD = value
            End Set
        End Property
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' The entity is stored as given, with no Nothing check. TearOff receives this
        ''' WhereClause rather than the entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Because the tear-off is created lazily, the constructor does no other work. A new
            ' WhereClause costs one field store, and no WhereParameter exists until a column
            ' property or TearOff is read.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' This is ReadOnly, so callers cannot replace the tear-off. Every column property
        ''' below reads through this one TearOffWhereParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is built on the first read and kept after that. This check and
                ' the create step take no lock, so two threads making that first read at the
                ' same time could each build their own instance.
                If _tearOff Is Nothing Then
                    ' Creation sits inside the Nothing check so that, on one thread, it runs at
                    ' most once per WhereClause. Outside the check, every read would build a fresh
                    ' tear-off, and each column property would then get its parameter from a
                    ' different tear-off.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' Later reads return the same instance for as long as this WhereClause exists.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Assigned only in the constructor. No code in this class reassigns it afterwards.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until the first read of TearOff, whether direct or through a column
        ''' property, and is never reset after that.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Every backing field starts as Nothing, which here means "not fetched from TearOff
        ''' yet", not "no filter on this column". The cached parameter decides whether a
        ''' condition applies, not the field's Nothing state.
        ''' </summary>
        Private _CodProvDesc_PD_W As WhereParameter = Nothing
        ''' <summary>
        ''' Each _W field is read and written only by the column property whose name matches it
        ''' without the leading underscore and the _W suffix.
        ''' </summary>
        Private _Descricao_PD_W As WhereParameter = Nothing
        Private _Tipo_PD_W As WhereParameter = Nothing
        Private _TipoCalculo_PD_W As WhereParameter = Nothing
        Private _QtdeValor_PD_W As WhereParameter = Nothing
        Private _Porcentual_PD_W As WhereParameter = Nothing
        Private _BaseCalculo_PD_W As WhereParameter = Nothing
        Private _HoraExtraDSR_PD_W As WhereParameter = Nothing
        Private _PorcDSR_PD_W As WhereParameter = Nothing
        Private _RAIS_PD_W As WhereParameter = Nothing
        Private _CategDirf_PD_W As WhereParameter = Nothing
        Private _Rescisao_PD_W As WhereParameter = Nothing
        Private _Irrf_PD_W As WhereParameter = Nothing
        Private _Inss_PD_W As WhereParameter = Nothing
        Private _Fgts_PD_W As WhereParameter = Nothing
        Private _DecTerceiro_PD_W As WhereParameter = Nothing
        Private _Ferias_PD_W As WhereParameter = Nothing
        Private _PensaoAl_PD_W As WhereParameter = Nothing
        Private _ContSindical_PD_W As WhereParameter = Nothing
        Private _BaseAdtoQuinz_PD_W As WhereParameter = Nothing
        Private _AtInat_PD_W As WhereParameter = Nothing
        Private _VerbaIrrf_PD_W As WhereParameter = Nothing
        Private _VerbaDec_PD_W As WhereParameter = Nothing
        Private _VerbaInss_PD_W As WhereParameter = Nothing
        Private _Fixo_PD_W As WhereParameter = Nothing
        Private _ValorLimite_PD_W As WhereParameter = Nothing
        Private _ValorExterno_PD_W As WhereParameter = Nothing
        Private _Instituto_PD_W As WhereParameter = Nothing
        ''' <summary>
        ''' UsrCad_PD and DataCad_PD have no counterpart in MyFields, unlike UsrAlt_PD and
        ''' DataAlt_PD further down.
        ''' </summary>
        Private _UsrCad_PD_W As WhereParameter = Nothing
        Private _DataCad_PD_W As WhereParameter = Nothing
        Private _CodEntidade_PD_W As WhereParameter = Nothing
        Private _Cap_PD_W As WhereParameter = Nothing
        ''' <summary>
        ''' From UsrAlt_PD on, each backing field has a member of the same name in MyFields,
        ''' with a _W suffix added here.
        ''' </summary>
        Private _UsrAlt_PD_W As WhereParameter = Nothing
        Private _DataAlt_PD_W As WhereParameter = Nothing
        Private _Retencao_PD_W As WhereParameter = Nothing
        Private _CodTv_PD_W As WhereParameter = Nothing
        Private _CodPesFav_PD_W As WhereParameter = Nothing
        Private _ChequeNominal_PD_W As WhereParameter = Nothing
        Private _DiasTrab_PD_W As WhereParameter = Nothing
        Private _CodEventoRes_PD_W As WhereParameter = Nothing
        Private _CodEventoPonto_PD_W As WhereParameter = Nothing
        Private _Anexos_PD_W As WhereParameter = Nothing
        Private _Salario_PD_W As WhereParameter = Nothing
        Private _Natureza_PD_W As WhereParameter = Nothing
        Private _NumProcINSS_PD_W As WhereParameter = Nothing
        Private _NumProcIRRF_PD_W As WhereParameter = Nothing
        Private _NumProcFGTS_PD_W As WhereParameter = Nothing
        Private _VerbaIrrfPlr_PD_W As WhereParameter = Nothing
        Private _DiasHoras_PD_W As WhereParameter = Nothing
        Private _CodIncINSS_PD_W As WhereParameter = Nothing
        Private _CodIncIRRF_PD_W As WhereParameter = Nothing
        Private _CodIncFGTS_PD_W As WhereParameter = Nothing
        Private _ExtensaoDecisao_PD_W As WhereParameter = Nothing
        Private _InicioValidade_PD_W As WhereParameter = Nothing
        Private _TerminoValidade_PD_W As WhereParameter = Nothing
        Private _DiasTrabDescFolha_PD_W As WhereParameter = Nothing
        Private _DiasTrabDescAdiant_PD_W As WhereParameter = Nothing
        Private _DiasTrabDescRescisao_PD_W As WhereParameter = Nothing
        Private _CapEstorno_PD_W As WhereParameter = Nothing
        Private _Observacao_PD_W As WhereParameter = Nothing
        Private _Alocacao_PD_W As WhereParameter = Nothing
        Private _AlocacaoDiasTrabDesc_PD_W As WhereParameter = Nothing
        ''' <summary>
        ''' An assignment to one of these fields from outside its own property would bypass the lazy
        ''' fetch, because the property returns any non-Nothing value without asking TearOff.
        ''' </summary>
        Private _IncImp_PD_W As WhereParameter = Nothing

        ''' <summary>
        ''' Every column property below follows one pattern. The first read fetches the
        ''' WhereParameter from TearOff and caches it, and later reads return that cached
        ''' object. A value or operator set on it through one read is therefore still there on
        ''' the next read.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PD() As WhereParameter
            Get
                ' If TearOff returns Nothing for a column, the cache stays empty. Each later
                ' read asks TearOff again and returns Nothing again.
                If _CodProvDesc_PD_W Is Nothing Then
                    ' Reading TearOff here also creates the TearOffWhereParameter on the first
                    ' column access, if no earlier read has done so.
                    _CodProvDesc_PD_W = TearOff.CodProvDesc_PD
                End If
                ' Once set, this field is never cleared in this class. Dropping all filters
                ' means creating a new WhereClause, not reading the property again.
                Return _CodProvDesc_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Trace on a fresh WhereClause. Reading CodProvDesc_PD first creates the tear-off and
        ''' caches one parameter. Reading Descricao_PD next finds _tearOff already set, so only
        ''' TearOff.Descricao_PD is called, and _Descricao_PD_W is filled. A third read of either
        ''' property calls nothing at all.
        ''' </summary>
        Public ReadOnly Property Descricao_PD() As WhereParameter
            Get
                ' The test looks only at this column's own field, so filled caches for other
                ' columns never count as a fetch of this one.
                If _Descricao_PD_W Is Nothing Then
                    _Descricao_PD_W = TearOff.Descricao_PD
                End If
                ' The cached reference is returned, so a value set on it by one caller is what
                ' every later reader of Descricao_PD on this WhereClause receives.
                Return _Descricao_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Tipo_PD and TipoCalculo_PD below are separate columns with separate caches. A condition
        ''' put on one never appears on the other.
        ''' </summary>
        Public ReadOnly Property Tipo_PD() As WhereParameter
            Get
                If _Tipo_PD_W Is Nothing Then
                    _Tipo_PD_W = TearOff.Tipo_PD
                End If
                Return _Tipo_PD_W
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_PD() As WhereParameter
            Get
                If _TipoCalculo_PD_W Is Nothing Then
                    _TipoCalculo_PD_W = TearOff.TipoCalculo_PD
                End If
                Return _TipoCalculo_PD_W
            End Get
        End Property

        Public ReadOnly Property QtdeValor_PD() As WhereParameter
            Get
                If _QtdeValor_PD_W Is Nothing Then
                    ' Provided TearOff returns an object, this assignment runs once per
                    ' WhereClause for this column. Every later read goes straight to the Return.
                    _QtdeValor_PD_W = TearOff.QtdeValor_PD
                End If
                Return _QtdeValor_PD_W
            End Get
        End Property

        Public ReadOnly Property Porcentual_PD() As WhereParameter
            Get
                If _Porcentual_PD_W Is Nothing Then
                    _Porcentual_PD_W = TearOff.Porcentual_PD
                End If
                Return _Porcentual_PD_W
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_PD() As WhereParameter
            Get
                If _BaseCalculo_PD_W Is Nothing Then
                    _BaseCalculo_PD_W = TearOff.BaseCalculo_PD
                End If
                Return _BaseCalculo_PD_W
            End Get
        End Property

        Public ReadOnly Property HoraExtraDSR_PD() As WhereParameter
            Get
                If _HoraExtraDSR_PD_W Is Nothing Then
                    _HoraExtraDSR_PD_W = TearOff.HoraExtraDSR_PD
                End If
                Return _HoraExtraDSR_PD_W
            End Get
        End Property

        ''' <summary>
        ''' PorcDSR_PD and HoraExtraDSR_PD above share part of their names but read different
        ''' backing fields and different tear-off members.
        ''' </summary>
        Public ReadOnly Property PorcDSR_PD() As WhereParameter
            Get
                If _PorcDSR_PD_W Is Nothing Then
                    _PorcDSR_PD_W = TearOff.PorcDSR_PD
                End If
                Return _PorcDSR_PD_W
            End Get
        End Property

        Public ReadOnly Property RAIS_PD() As WhereParameter
            Get
                If _RAIS_PD_W Is Nothing Then
                    _RAIS_PD_W = TearOff.RAIS_PD
                End If
                Return _RAIS_PD_W
            End Get
        End Property

        Public ReadOnly Property CategDirf_PD() As WhereParameter
            Get
                If _CategDirf_PD_W Is Nothing Then
                    _CategDirf_PD_W = TearOff.CategDirf_PD
                End If
                Return _CategDirf_PD_W
            End Get
        End Property

        Public ReadOnly Property Rescisao_PD() As WhereParameter
            Get
                If _Rescisao_PD_W Is Nothing Then
                    _Rescisao_PD_W = TearOff.Rescisao_PD
                End If
                Return _Rescisao_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Irrf_PD, Inss_PD and Fgts_PD each cache separately, so filtering on one tax column
        ''' leaves the other two without a parameter until they are read.
        ''' </summary>
        Public ReadOnly Property Irrf_PD() As WhereParameter
            Get
                If _Irrf_PD_W Is Nothing Then
                    _Irrf_PD_W = TearOff.Irrf_PD
                End If
                Return _Irrf_PD_W
            End Get
        End Property

        Public ReadOnly Property Inss_PD() As WhereParameter
            Get
                If _Inss_PD_W Is Nothing Then
                    _Inss_PD_W = TearOff.Inss_PD
                End If
                Return _Inss_PD_W
            End Get
        End Property

        Public ReadOnly Property Fgts_PD() As WhereParameter
            Get
                If _Fgts_PD_W Is Nothing Then
                    _Fgts_PD_W = TearOff.Fgts_PD
                End If
                Return _Fgts_PD_W
            End Get
        End Property

        Public ReadOnly Property DecTerceiro_PD() As WhereParameter
            Get
                If _DecTerceiro_PD_W Is Nothing Then
                    _DecTerceiro_PD_W = TearOff.DecTerceiro_PD
                End If
                Return _DecTerceiro_PD_W
            End Get
        End Property

        Public ReadOnly Property Ferias_PD() As WhereParameter
            Get
                If _Ferias_PD_W Is Nothing Then
                    _Ferias_PD_W = TearOff.Ferias_PD
                End If
                Return _Ferias_PD_W
            End Get
        End Property

        Public ReadOnly Property PensaoAl_PD() As WhereParameter
            Get
                If _PensaoAl_PD_W Is Nothing Then
                    _PensaoAl_PD_W = TearOff.PensaoAl_PD
                End If
                Return _PensaoAl_PD_W
            End Get
        End Property

        Public ReadOnly Property ContSindical_PD() As WhereParameter
            Get
                If _ContSindical_PD_W Is Nothing Then
                    _ContSindical_PD_W = TearOff.ContSindical_PD
                End If
                Return _ContSindical_PD_W
            End Get
        End Property

        Public ReadOnly Property BaseAdtoQuinz_PD() As WhereParameter
            Get
                If _BaseAdtoQuinz_PD_W Is Nothing Then
                    _BaseAdtoQuinz_PD_W = TearOff.BaseAdtoQuinz_PD
                End If
                Return _BaseAdtoQuinz_PD_W
            End Get
        End Property

        ''' <summary>
        ''' If two threads make the first read of AtInat_PD together, both may see Nothing and both
        ''' may assign. The field keeps whichever assignment runs last, and later reads return that
        ''' one.
        ''' </summary>
        Public ReadOnly Property AtInat_PD() As WhereParameter
            Get
                If _AtInat_PD_W Is Nothing Then
                    _AtInat_PD_W = TearOff.AtInat_PD
                End If
                Return _AtInat_PD_W
            End Get
        End Property

        ''' <summary>
        ''' VerbaIrrf_PD, VerbaDec_PD, VerbaInss_PD and, further down, VerbaIrrfPlr_PD are four
        ''' distinct columns. Each has its own cache, and each reads its own member of the tear-off.
        ''' </summary>
        Public ReadOnly Property VerbaIrrf_PD() As WhereParameter
            Get
                If _VerbaIrrf_PD_W Is Nothing Then
                    _VerbaIrrf_PD_W = TearOff.VerbaIrrf_PD
                End If
                Return _VerbaIrrf_PD_W
            End Get
        End Property

        Public ReadOnly Property VerbaDec_PD() As WhereParameter
            Get
                If _VerbaDec_PD_W Is Nothing Then
                    _VerbaDec_PD_W = TearOff.VerbaDec_PD
                End If
                Return _VerbaDec_PD_W
            End Get
        End Property

        Public ReadOnly Property VerbaInss_PD() As WhereParameter
            Get
                If _VerbaInss_PD_W Is Nothing Then
                    _VerbaInss_PD_W = TearOff.VerbaInss_PD
                End If
                Return _VerbaInss_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Only the first read of a column has a side effect. Repeat reads just return the field
        ''' and do not touch TearOff.
        ''' </summary>
        Public ReadOnly Property Fixo_PD() As WhereParameter
            Get
                If _Fixo_PD_W Is Nothing Then
                    _Fixo_PD_W = TearOff.Fixo_PD
                End If
                Return _Fixo_PD_W
            End Get
        End Property

        Public ReadOnly Property ValorLimite_PD() As WhereParameter
            Get
                If _ValorLimite_PD_W Is Nothing Then
                    _ValorLimite_PD_W = TearOff.ValorLimite_PD
                End If
                Return _ValorLimite_PD_W
            End Get
        End Property

        Public ReadOnly Property ValorExterno_PD() As WhereParameter
            Get
                If _ValorExterno_PD_W Is Nothing Then
                    _ValorExterno_PD_W = TearOff.ValorExterno_PD
                End If
                Return _ValorExterno_PD_W
            End Get
        End Property

        Public ReadOnly Property Instituto_PD() As WhereParameter
            Get
                If _Instituto_PD_W Is Nothing Then
                    _Instituto_PD_W = TearOff.Instituto_PD
                End If
                Return _Instituto_PD_W
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_PD and UsrAlt_PD are different columns, so a filter set on the creation user is
        ''' not applied to the alteration user.
        ''' </summary>
        Public ReadOnly Property UsrCad_PD() As WhereParameter
            Get
                If _UsrCad_PD_W Is Nothing Then
                    _UsrCad_PD_W = TearOff.UsrCad_PD
                End If
                Return _UsrCad_PD_W
            End Get
        End Property

        Public ReadOnly Property DataCad_PD() As WhereParameter
            Get
                If _DataCad_PD_W Is Nothing Then
                    _DataCad_PD_W = TearOff.DataCad_PD
                End If
                Return _DataCad_PD_W
            End Get
        End Property

        Public ReadOnly Property CodEntidade_PD() As WhereParameter
            Get
                If _CodEntidade_PD_W Is Nothing Then
                    _CodEntidade_PD_W = TearOff.CodEntidade_PD
                End If
                Return _CodEntidade_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Cap_PD and CapEstorno_PD are separate. CapEstorno_PD has its own backing field,
        ''' _CapEstorno_PD_W, and reading this property does not fill it.
        ''' </summary>
        Public ReadOnly Property Cap_PD() As WhereParameter
            Get
                If _Cap_PD_W Is Nothing Then
                    _Cap_PD_W = TearOff.Cap_PD
                End If
                Return _Cap_PD_W
            End Get
        End Property

        ''' <summary>
        ''' UsrAlt_PD is the first column in this list that also has a Field in MyFields. From
        ''' here on, the filter and the field share the column name.
        ''' </summary>
        Public ReadOnly Property UsrAlt_PD() As WhereParameter
            Get
                ' The filter and the MyFields Field of this name are not linked in this code.
                ' Assigning MyFields.UsrAlt_PD leaves this cached parameter unchanged, and the
                ' reverse holds too.
                If _UsrAlt_PD_W Is Nothing Then
                    _UsrAlt_PD_W = TearOff.UsrAlt_PD
                End If
                Return _UsrAlt_PD_W
            End Get
        End Property

        ''' <summary>
        ''' This uses the same cache-on-first-read pattern as the properties above. The cached
        ''' parameter is specific to this WhereClause, so another WhereClause over the same
        ''' entity gets its own through its own TearOff.
        ''' </summary>
        Public ReadOnly Property DataAlt_PD() As WhereParameter
            Get
                If _DataAlt_PD_W Is Nothing Then
                    _DataAlt_PD_W = TearOff.DataAlt_PD
                End If
                Return _DataAlt_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fetch. If this were the first column read on a new WhereClause, this line
        ''' would also be the point where the tear-off gets built.
        ''' </summary>
        Public ReadOnly Property Retencao_PD() As WhereParameter
            Get
                If _Retencao_PD_W Is Nothing Then
                    _Retencao_PD_W = TearOff.Retencao_PD
                End If
                Return _Retencao_PD_W
            End Get
        End Property

        Public ReadOnly Property CodTv_PD() As WhereParameter
            Get
                If _CodTv_PD_W Is Nothing Then
                    _CodTv_PD_W = TearOff.CodTv_PD
                End If
                Return _CodTv_PD_W
            End Get
        End Property

        Public ReadOnly Property CodPesFav_PD() As WhereParameter
            Get
                If _CodPesFav_PD_W Is Nothing Then
                    _CodPesFav_PD_W = TearOff.CodPesFav_PD
                End If
                Return _CodPesFav_PD_W
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_PD() As WhereParameter
            Get
                If _ChequeNominal_PD_W Is Nothing Then
                    _ChequeNominal_PD_W = TearOff.ChequeNominal_PD
                End If
                Return _ChequeNominal_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Reading DiasTrab_PD fills only _DiasTrab_PD_W. The DiasTrabDesc backing fields declared
        ''' above stay Nothing until something fills them.
        ''' </summary>
        Public ReadOnly Property DiasTrab_PD() As WhereParameter
            Get
                If _DiasTrab_PD_W Is Nothing Then
                    _DiasTrab_PD_W = TearOff.DiasTrab_PD
                End If
                Return _DiasTrab_PD_W
            End Get
        End Property

        Public ReadOnly Property CodEventoRes_PD() As WhereParameter
            Get
                If _CodEventoRes_PD_W Is Nothing Then
                    _CodEventoRes_PD_W = TearOff.CodEventoRes_PD
                End If
                Return _CodEventoRes_PD_W
            End Get
        End Property

        Public ReadOnly Property CodEventoPonto_PD() As WhereParameter
            Get
                If _CodEventoPonto_PD_W Is Nothing Then
                    _CodEventoPonto_PD_W = TearOff.CodEventoPonto_PD
                End If
                Return _CodEventoPonto_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Anexos_PD follows the same pattern. The getter returns whatever TearOff.Anexos_PD gave
        ''' on the first read that yielded an object.
        ''' </summary>
        Public ReadOnly Property Anexos_PD() As WhereParameter
            Get
                If _Anexos_PD_W Is Nothing Then
                    _Anexos_PD_W = TearOff.Anexos_PD
                End If
                Return _Anexos_PD_W
            End Get
        End Property

        Public ReadOnly Property Salario_PD() As WhereParameter
            Get
                If _Salario_PD_W Is Nothing Then
                    _Salario_PD_W = TearOff.Salario_PD
                End If
                Return _Salario_PD_W
            End Get
        End Property

        Public ReadOnly Property Natureza_PD() As WhereParameter
            Get
                If _Natureza_PD_W Is Nothing Then
                    _Natureza_PD_W = TearOff.Natureza_PD
                End If
                Return _Natureza_PD_W
            End Get
        End Property

        ''' <summary>
        ''' NumProcINSS_PD, NumProcIRRF_PD and NumProcFGTS_PD keep three independent caches, each
        ''' filled from its own tear-off member.
        ''' </summary>
        Public ReadOnly Property NumProcINSS_PD() As WhereParameter
            Get
                If _NumProcINSS_PD_W Is Nothing Then
                    _NumProcINSS_PD_W = TearOff.NumProcINSS_PD
                End If
                Return _NumProcINSS_PD_W
            End Get
        End Property

        Public ReadOnly Property NumProcIRRF_PD() As WhereParameter
            Get
                If _NumProcIRRF_PD_W Is Nothing Then
                    _NumProcIRRF_PD_W = TearOff.NumProcIRRF_PD
                End If
                Return _NumProcIRRF_PD_W
            End Get
        End Property

        Public ReadOnly Property NumProcFGTS_PD() As WhereParameter
            Get
                If _NumProcFGTS_PD_W Is Nothing Then
                    _NumProcFGTS_PD_W = TearOff.NumProcFGTS_PD
                End If
                Return _NumProcFGTS_PD_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last column property here. Like the others, it asks TearOff only while its
        ''' own cache is Nothing.
        ''' </summary>
        Public ReadOnly Property VerbaIrrfPlr_PD() As WhereParameter
            Get
                If _VerbaIrrfPlr_PD_W Is Nothing Then
                    _VerbaIrrfPlr_PD_W = TearOff.VerbaIrrfPlr_PD
                End If
                Return _VerbaIrrfPlr_PD_W
            End Get
        End Property

    End Class

End Class
