' Gives the nested AggregateClause of the abstract partial _CapacitacaoRH entity one read-only
' AggregateParameter property per field, each handed out lazily and then cached. Reading a field
' property first checks that field's own _W backing field. When it is still Nothing, the property
' reads TearOff, which builds one TearOffAggregateParameter for the clause on first use, then
' takes the member of the same name from it and stores the result. The shared state is that single
' tear-off plus one cache field per property, so every field draws from the same source object. No
' call order is required: the properties may be read in any order and any number of times.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Class AggregateClause "

    Partial Public Class AggregateClause

        ''' <summary>
        ''' Single source for every field parameter in this clause. It is built on the first
        ''' read and kept, so all the field properties below draw from one
        ''' TearOffAggregateParameter instead of each building its own.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' The field is Nothing only until the first read, so the constructor runs on
                ' that read. Every later read returns the stored instance.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the tear-off to the clause that created it.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                ' Callers get the same TearOffAggregateParameter on every read. Anything set
                ' on it is seen by every field property that reads through it afterwards.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every field property in this class follows this pattern. The first read takes the
        ''' parameter from TearOff and stores it in the matching _W field, and later reads
        ''' return that stored object.
        ''' </summary>
        Public ReadOnly Property Num_CapRH() As AggregateParameter
            Get
                ' If TearOff hands back Nothing, the _W field stays Nothing. The next read
                ' then asks TearOff again, so a caller can still receive Nothing from this
                ' property.
                If _Num_CapRH_W Is Nothing Then
                    ' Reading TearOff here creates it when needed. That means the field
                    ' properties can be read in any order, even before TearOff itself has been
                    ' touched.
                    _Num_CapRH_W = TearOff.Num_CapRH
                End If
                ' The same AggregateParameter comes back on each read. A change made through
                ' one read of Num_CapRH is visible through the next.
                Return _Num_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as Num_CapRH. A new field needs its own _W backing field and the
        ''' TearOff member of the same name. If two properties share one _W field, both return
        ''' whichever parameter was cached first.
        ''' </summary>
        Public ReadOnly Property CodPes_CapRH() As AggregateParameter
            Get
                ' Both the check and the assignment name _CodPes_CapRH_W. If either named another
                ' field, the check would never see the stored value and TearOff would be read on
                ' every call.
                If _CodPes_CapRH_W Is Nothing Then
                    ' Worked trace: a first read finds the field Nothing, reads TearOff (creating
                    ' it if Num_CapRH has not already done so) and stores TearOff.CodPes_CapRH
                    ' here.
                    _CodPes_CapRH_W = TearOff.CodPes_CapRH
                End If
                ' A second read skips the assignment and returns this same reference without
                ' touching TearOff at all.
                Return _CodPes_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' The property name is used exactly as spelled. Renaming it here without renaming the
        ''' TearOff member and the _W field breaks the link between the three.
        ''' </summary>
        Public ReadOnly Property DtAdimissao_CapRH() As AggregateParameter
            Get
                ' Reading DtAdimissao_CapRH after CodPes_CapRH reuses the tear-off that is already
                ' built, so two field reads still cost only one TearOffAggregateParameter
                ' construction.
                If _DtAdimissao_CapRH_W Is Nothing Then
                    _DtAdimissao_CapRH_W = TearOff.DtAdimissao_CapRH
                End If
                Return _DtAdimissao_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' DtDemissao_CapRH and DtAdimissao_CapRH have separate caches, so reading one never fills
        ''' the other. A caller that needs both must read both.
        ''' </summary>
        Public ReadOnly Property DtDemissao_CapRH() As AggregateParameter
            Get
                If _DtDemissao_CapRH_W Is Nothing Then
                    _DtDemissao_CapRH_W = TearOff.DtDemissao_CapRH
                End If
                Return _DtDemissao_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' The whole getter is a null check and a one-time copy. There is no setter, so the cached
        ''' parameter can be changed only by mutating the object it returns.
        ''' </summary>
        Public ReadOnly Property MotivoDemi_CapRH() As AggregateParameter
            Get
                If _MotivoDemi_CapRH_W Is Nothing Then
                    _MotivoDemi_CapRH_W = TearOff.MotivoDemi_CapRH
                End If
                Return _MotivoDemi_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading Curr_CapRH five times makes one read of TearOff.Curr_CapRH, provided
        ''' that read returned an object, and returns the same reference all five times.
        ''' </summary>
        Public ReadOnly Property Curr_CapRH() As AggregateParameter
            Get
                If _Curr_CapRH_W Is Nothing Then
                    _Curr_CapRH_W = TearOff.Curr_CapRH
                End If
                Return _Curr_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Anexos_CapRH follows the same lazy rule. While it stays unread, TearOff.Anexos_CapRH is
        ''' never asked for.
        ''' </summary>
        Public ReadOnly Property Anexos_CapRH() As AggregateParameter
            Get
                If _Anexos_CapRH_W Is Nothing Then
                    _Anexos_CapRH_W = TearOff.Anexos_CapRH
                End If
                Return _Anexos_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' PorcAdiant_CapRH, Adiant_CapRH and AdicAdiant_CapRh are three separate members with
        ''' three caches. No code here links them, so filling one leaves the other two Nothing until
        ''' they are read.
        ''' </summary>
        Public ReadOnly Property PorcAdiant_CapRH() As AggregateParameter
            Get
                If _PorcAdiant_CapRH_W Is Nothing Then
                    _PorcAdiant_CapRH_W = TearOff.PorcAdiant_CapRH
                End If
                Return _PorcAdiant_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Adiant_CapRH must read TearOff.Adiant_CapRH and not the PorcAdiant member above. The two
        ''' names differ only by a prefix and are easy to mix up when copying a block.
        ''' </summary>
        Public ReadOnly Property Adiant_CapRH() As AggregateParameter
            Get
                If _Adiant_CapRH_W Is Nothing Then
                    _Adiant_CapRH_W = TearOff.Adiant_CapRH
                End If
                Return _Adiant_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Empresa_CapRH is distinct from EmpresaProc_CapRh and EmpAdmissao_CapRH further down.
        ''' Each keeps its own _W field even though the names overlap.
        ''' </summary>
        Public ReadOnly Property Empresa_CapRH() As AggregateParameter
            Get
                If _Empresa_CapRH_W Is Nothing Then
                    _Empresa_CapRH_W = TearOff.Empresa_CapRH
                End If
                Return _Empresa_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Obra_CapRH pairs with ObraProc_CapRh and ObraAdmissao_CapRH in the same way, and none of
        ''' them shares a cache.
        ''' </summary>
        Public ReadOnly Property Obra_CapRH() As AggregateParameter
            Get
                If _Obra_CapRH_W Is Nothing Then
                    _Obra_CapRH_W = TearOff.Obra_CapRH
                End If
                Return _Obra_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Once _CodSitR_CapRH_W holds an object, later changes to what TearOff.CodSitR_CapRH would
        ''' return are not seen here, because the cached reference is returned without asking
        ''' TearOff again.
        ''' </summary>
        Public ReadOnly Property CodSitR_CapRH() As AggregateParameter
            Get
                If _CodSitR_CapRH_W Is Nothing Then
                    _CodSitR_CapRH_W = TearOff.CodSitR_CapRH
                End If
                Return _CodSitR_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' The test is a reference test with Is Nothing, so any non-Nothing parameter counts as
        ''' cached, whatever its contents.
        ''' </summary>
        Public ReadOnly Property CodCTrab_CapRH() As AggregateParameter
            Get
                If _CodCTrab_CapRH_W Is Nothing Then
                    _CodCTrab_CapRH_W = TearOff.CodCTrab_CapRH
                End If
                Return _CodCTrab_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Each getter touches only its own field and TearOff, so this property can be read from
        ''' any other code in the clause without disturbing the other caches.
        ''' </summary>
        Public ReadOnly Property CodSitF_CapRH() As AggregateParameter
            Get
                If _CodSitF_CapRH_W Is Nothing Then
                    _CodSitF_CapRH_W = TearOff.CodSitF_CapRH
                End If
                Return _CodSitF_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' From here on, many names end in _CapRh instead of _CapRH. VB identifiers are
        ''' case-insensitive, so a new property or _W field that differs from an existing one
        ''' only in letter case clashes with it at compile time.
        ''' </summary>
        Public ReadOnly Property CodPesSind_CapRh() As AggregateParameter
            Get
                ' CodPesSind_CapRh and CodPes_CapRH are separate names with separate caches, so
                ' each one fetches its own TearOff member once.
                If _CodPesSind_CapRh_W Is Nothing Then
                    _CodPesSind_CapRh_W = TearOff.CodPesSind_CapRh
                End If
                Return _CodPesSind_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' CodRes_CapRh and CodMovRes_CapRH are not linked in this code. Reading one leaves the
        ''' other's field Nothing.
        ''' </summary>
        Public ReadOnly Property CodRes_CapRh() As AggregateParameter
            Get
                If _CodRes_CapRh_W Is Nothing Then
                    _CodRes_CapRh_W = TearOff.CodRes_CapRh
                End If
                Return _CodRes_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Like every getter here, this one has no side effect beyond filling its own cache and, on
        ''' first use, the shared tear-off.
        ''' </summary>
        Public ReadOnly Property CodVinc_CapRh() As AggregateParameter
            Get
                If _CodVinc_CapRh_W Is Nothing Then
                    _CodVinc_CapRh_W = TearOff.CodVinc_CapRh
                End If
                Return _CodVinc_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' CodMov_CapRh must not be confused with CodMovRes_CapRH. Each reads the TearOff member
        ''' with its own exact name.
        ''' </summary>
        Public ReadOnly Property CodMov_CapRh() As AggregateParameter
            Get
                If _CodMov_CapRh_W Is Nothing Then
                    _CodMov_CapRh_W = TearOff.CodMov_CapRh
                End If
                Return _CodMov_CapRh_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_CapRh() As AggregateParameter
            Get
                If _CodCargo_CapRh_W Is Nothing Then
                    ' Example of ordering: if CodCargo_CapRh is the first member read on a new
                    ' clause, this line both creates the tear-off and takes its CodCargo_CapRh
                    ' member.
                    _CodCargo_CapRh_W = TearOff.CodCargo_CapRh
                End If
                Return _CodCargo_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' NumFunc_CapRh and MatFunc_CapRh sit next to each other but keep separate _W fields.
        ''' Pointing each at the other's TearOff member would make each return the other's
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property NumFunc_CapRh() As AggregateParameter
            Get
                If _NumFunc_CapRh_W Is Nothing Then
                    _NumFunc_CapRh_W = TearOff.NumFunc_CapRh
                End If
                Return _NumFunc_CapRh_W
            End Get
        End Property

        Public ReadOnly Property MatFunc_CapRh() As AggregateParameter
            Get
                ' Without the Is Nothing guard, every read would go back to TearOff, and the
                ' property would return the same object each time only if TearOff.MatFunc_CapRh
                ' did.
                If _MatFunc_CapRh_W Is Nothing Then
                    _MatFunc_CapRh_W = TearOff.MatFunc_CapRh
                End If
                Return _MatFunc_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' PisPasep_CapRh is read-only, so no caller can put a different parameter in its place.
        ''' Any setup must go through the returned object.
        ''' </summary>
        Public ReadOnly Property PisPasep_CapRh() As AggregateParameter
            Get
                If _PisPasep_CapRh_W Is Nothing Then
                    _PisPasep_CapRh_W = TearOff.PisPasep_CapRh
                End If
                Return _PisPasep_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' SerieCT_CapRh and DvSerieCt_CapRh are distinct members cached apart, despite their
        ''' shared stem.
        ''' </summary>
        Public ReadOnly Property SerieCT_CapRh() As AggregateParameter
            Get
                If _SerieCT_CapRh_W Is Nothing Then
                    _SerieCT_CapRh_W = TearOff.SerieCT_CapRh
                End If
                Return _SerieCT_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' NacaoCT_CapRh is cached on first read like its neighbours, and no other property in the
        ''' clause reads this field.
        ''' </summary>
        Public ReadOnly Property NacaoCT_CapRh() As AggregateParameter
            Get
                If _NacaoCT_CapRh_W Is Nothing Then
                    _NacaoCT_CapRh_W = TearOff.NacaoCT_CapRh
                End If
                Return _NacaoCT_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' UfCt_CapRh spells Ct with a lower-case t, while SerieCT and NacaoCT use CT.
        ''' Case-sensitive callers must match each spelling exactly.
        ''' </summary>
        Public ReadOnly Property UfCt_CapRh() As AggregateParameter
            Get
                If _UfCt_CapRh_W Is Nothing Then
                    _UfCt_CapRh_W = TearOff.UfCt_CapRh
                End If
                Return _UfCt_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ContSindical_CapRh and ContSindicalMes_CapRh are two members. Reading the first never
        ''' touches the second's cache.
        ''' </summary>
        Public ReadOnly Property ContSindical_CapRh() As AggregateParameter
            Get
                If _ContSindical_CapRh_W Is Nothing Then
                    _ContSindical_CapRh_W = TearOff.ContSindical_CapRh
                End If
                Return _ContSindical_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Trace: when an earlier field has already built the tear-off, a first read here does one
        ''' TearOff member read and one field write, nothing more.
        ''' </summary>
        Public ReadOnly Property ContSindicalMes_CapRh() As AggregateParameter
            Get
                If _ContSindicalMes_CapRh_W Is Nothing Then
                    _ContSindicalMes_CapRh_W = TearOff.ContSindicalMes_CapRh
                End If
                Return _ContSindicalMes_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ContInss_CapRh is independent of BaseInss_Caprh, RecInss_CapRh and MatInss_CapRh, and
        ''' each of the four keeps its own cache.
        ''' </summary>
        Public ReadOnly Property ContInss_CapRh() As AggregateParameter
            Get
                If _ContInss_CapRh_W Is Nothing Then
                    _ContInss_CapRh_W = TearOff.ContInss_CapRh
                End If
                Return _ContInss_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' OptFGTS_CapRh spells FGTS in capitals, while DataOpcFgts_CapRh and DataRetFgts_CapRh do
        ''' not. Keep each spelling when referring to these members from case-sensitive code.
        ''' </summary>
        Public ReadOnly Property OptFGTS_CapRh() As AggregateParameter
            Get
                If _OptFGTS_CapRh_W Is Nothing Then
                    _OptFGTS_CapRh_W = TearOff.OptFGTS_CapRh
                End If
                Return _OptFGTS_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' DataOpcFgts_CapRh and DataRetFgts_CapRh are adjacent. A copied block that forgets to
        ''' rename the TearOff member would return the other field's parameter.
        ''' </summary>
        Public ReadOnly Property DataOpcFgts_CapRh() As AggregateParameter
            Get
                If _DataOpcFgts_CapRh_W Is Nothing Then
                    _DataOpcFgts_CapRh_W = TearOff.DataOpcFgts_CapRh
                End If
                Return _DataOpcFgts_CapRh_W
            End Get
        End Property

        Public ReadOnly Property DataRetFgts_CapRh() As AggregateParameter
            Get
                If _DataRetFgts_CapRh_W Is Nothing Then
                    _DataRetFgts_CapRh_W = TearOff.DataRetFgts_CapRh
                End If
                ' The object returned is the one stored in _DataRetFgts_CapRh_W. A caller still
                ' holding it and a later caller of this property therefore work on the same
                ' instance.
                Return _DataRetFgts_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' No getter here clears a _W field, so once TipoSal_CapRh has cached a parameter it keeps
        ''' returning that one.
        ''' </summary>
        Public ReadOnly Property TipoSal_CapRh() As AggregateParameter
            Get
                If _TipoSal_CapRh_W Is Nothing Then
                    _TipoSal_CapRh_W = TearOff.TipoSal_CapRh
                End If
                Return _TipoSal_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' HoraTrab_CapRh, HoraTrabSem_CapRh, NumHor_CapRH and NumHorTr_CapRh are four separate
        ''' members, and none of their getters reads another's cache.
        ''' </summary>
        Public ReadOnly Property HoraTrab_CapRh() As AggregateParameter
            Get
                If _HoraTrab_CapRh_W Is Nothing Then
                    _HoraTrab_CapRh_W = TearOff.HoraTrab_CapRh
                End If
                Return _HoraTrab_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' DataRescisao_CapRh is filled independently of CodRes_CapRh and CodMovRes_CapRH.
        ''' </summary>
        Public ReadOnly Property DataRescisao_CapRh() As AggregateParameter
            Get
                If _DataRescisao_CapRh_W Is Nothing Then
                    _DataRescisao_CapRh_W = TearOff.DataRescisao_CapRh
                End If
                Return _DataRescisao_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' AdicAdiant_CapRh is the third of the Adiant names. Its check, assignment and return must
        ''' all name _AdicAdiant_CapRh_W.
        ''' </summary>
        Public ReadOnly Property AdicAdiant_CapRh() As AggregateParameter
            Get
                If _AdicAdiant_CapRh_W Is Nothing Then
                    _AdicAdiant_CapRh_W = TearOff.AdicAdiant_CapRh
                End If
                Return _AdicAdiant_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' FeriasVenc_CapRh, QtdeFerias_CapRh, DataFerias_CapRh and FeriasColetivas_CapRh each
        ''' cache their own parameter.
        ''' </summary>
        Public ReadOnly Property FeriasVenc_CapRh() As AggregateParameter
            Get
                If _FeriasVenc_CapRh_W Is Nothing Then
                    _FeriasVenc_CapRh_W = TearOff.FeriasVenc_CapRh
                End If
                Return _FeriasVenc_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Trace: reading DepIrrf_CapRh twice and then DepSalFam_CapRh once gives two TearOff
        ''' member reads in total, one for each field.
        ''' </summary>
        Public ReadOnly Property DepIrrf_CapRh() As AggregateParameter
            Get
                If _DepIrrf_CapRh_W Is Nothing Then
                    _DepIrrf_CapRh_W = TearOff.DepIrrf_CapRh
                End If
                Return _DepIrrf_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' DepSalFam_CapRh is also separate from Dependente_CapRh and CodDep_CapRh.
        ''' </summary>
        Public ReadOnly Property DepSalFam_CapRh() As AggregateParameter
            Get
                If _DepSalFam_CapRh_W Is Nothing Then
                    _DepSalFam_CapRh_W = TearOff.DepSalFam_CapRh
                End If
                Return _DepSalFam_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' HoraTrabSem_CapRh caches on its first read. The tear-off it uses may have been created
        ''' by any earlier getter.
        ''' </summary>
        Public ReadOnly Property HoraTrabSem_CapRh() As AggregateParameter
            Get
                If _HoraTrabSem_CapRh_W Is Nothing Then
                    _HoraTrabSem_CapRh_W = TearOff.HoraTrabSem_CapRh
                End If
                Return _HoraTrabSem_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' This name ends in _Caprh, unlike its neighbours. Callers written in a case-sensitive
        ''' .NET language must use this exact casing, so changing the case changes the public
        ''' name they bind to.
        ''' </summary>
        Public ReadOnly Property BaseInss_Caprh() As AggregateParameter
            Get
                If _BaseInss_Caprh_W Is Nothing Then
                    ' BaseInss_Caprh is read from TearOff under the same _Caprh spelling, so the
                    ' property, the _W field and the TearOff member all share that casing.
                    _BaseInss_Caprh_W = TearOff.BaseInss_Caprh
                End If
                Return _BaseInss_Caprh_W
            End Get
        End Property

        ''' <summary>
        ''' RecInss_CapRh goes back to the _CapRh spelling used by most of its neighbours.
        ''' </summary>
        Public ReadOnly Property RecInss_CapRh() As AggregateParameter
            Get
                If _RecInss_CapRh_W Is Nothing Then
                    _RecInss_CapRh_W = TearOff.RecInss_CapRh
                End If
                Return _RecInss_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' BaseIrrf_CapRh and RecIrrf_CapRh mirror the Inss pair above, again with one cache each.
        ''' </summary>
        Public ReadOnly Property BaseIrrf_CapRh() As AggregateParameter
            Get
                If _BaseIrrf_CapRh_W Is Nothing Then
                    _BaseIrrf_CapRh_W = TearOff.BaseIrrf_CapRh
                End If
                Return _BaseIrrf_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' IndicaCalculoIRRF_CapRh at the end of the clause is another distinct member, and reading
        ''' RecIrrf_CapRh does not fill it.
        ''' </summary>
        Public ReadOnly Property RecIrrf_CapRh() As AggregateParameter
            Get
                If _RecIrrf_CapRh_W Is Nothing Then
                    _RecIrrf_CapRh_W = TearOff.RecIrrf_CapRh
                End If
                Return _RecIrrf_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' VerbaFixa_CapRh hands back the cached parameter by reference. This getter makes no copy.
        ''' </summary>
        Public ReadOnly Property VerbaFixa_CapRh() As AggregateParameter
            Get
                If _VerbaFixa_CapRh_W Is Nothing Then
                    _VerbaFixa_CapRh_W = TearOff.VerbaFixa_CapRh
                End If
                Return _VerbaFixa_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Dependente_CapRh shares a stem with DepIrrf_CapRh and DepSalFam_CapRh, but not a cache.
        ''' </summary>
        Public ReadOnly Property Dependente_CapRh() As AggregateParameter
            Get
                If _Dependente_CapRh_W Is Nothing Then
                    _Dependente_CapRh_W = TearOff.Dependente_CapRh
                End If
                Return _Dependente_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ArredAnt_CapRh follows the same first-read rule, and the getter holds no other logic.
        ''' </summary>
        Public ReadOnly Property ArredAnt_CapRh() As AggregateParameter
            Get
                If _ArredAnt_CapRh_W Is Nothing Then
                    _ArredAnt_CapRh_W = TearOff.ArredAnt_CapRh
                End If
                Return _ArredAnt_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' NumCartao_CapRh and CartaoPonto_CapRh both contain Cartao but are separate members.
        ''' </summary>
        Public ReadOnly Property NumCartao_CapRh() As AggregateParameter
            Get
                If _NumCartao_CapRh_W Is Nothing Then
                    _NumCartao_CapRh_W = TearOff.NumCartao_CapRh
                End If
                Return _NumCartao_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' PorcAlim_CapRh is separate from PorcAlimFGTSRes_CapRh further down. Renaming one must
        ''' not touch the other's _W field.
        ''' </summary>
        Public ReadOnly Property PorcAlim_CapRh() As AggregateParameter
            Get
                If _PorcAlim_CapRh_W Is Nothing Then
                    _PorcAlim_CapRh_W = TearOff.PorcAlim_CapRh
                End If
                Return _PorcAlim_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Because TearOff is public, callers can also read TearOff.CartaoPonto_CapRh directly.
        ''' That bypasses this cache, so whether they get the same object as here depends on
        ''' TearOffAggregateParameter.
        ''' </summary>
        Public ReadOnly Property CartaoPonto_CapRh() As AggregateParameter
            Get
                If _CartaoPonto_CapRh_W Is Nothing Then
                    _CartaoPonto_CapRh_W = TearOff.CartaoPonto_CapRh
                End If
                Return _CartaoPonto_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ValFgtsAc_CapRh and ValDecTercAc_CapRh both end in Ac before the suffix. Keep their
        ''' TearOff member names distinct when editing.
        ''' </summary>
        Public ReadOnly Property ValFgtsAc_CapRh() As AggregateParameter
            Get
                If _ValFgtsAc_CapRh_W Is Nothing Then
                    _ValFgtsAc_CapRh_W = TearOff.ValFgtsAc_CapRh
                End If
                Return _ValFgtsAc_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' TxConvencao_CapRh is cached on first read and returned unchanged afterwards.
        ''' </summary>
        Public ReadOnly Property TxConvencao_CapRh() As AggregateParameter
            Get
                If _TxConvencao_CapRh_W Is Nothing Then
                    _TxConvencao_CapRh_W = TearOff.TxConvencao_CapRh
                End If
                Return _TxConvencao_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Trace for ValDecTercAc_CapRh: three reads give one TearOff member read followed by two
        ''' cache hits.
        ''' </summary>
        Public ReadOnly Property ValDecTercAc_CapRh() As AggregateParameter
            Get
                If _ValDecTercAc_CapRh_W Is Nothing Then
                    _ValDecTercAc_CapRh_W = TearOff.ValDecTercAc_CapRh
                End If
                Return _ValDecTercAc_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ValSaldoDev_CapRh follows the shared pattern without variation.
        ''' </summary>
        Public ReadOnly Property ValSaldoDev_CapRh() As AggregateParameter
            Get
                If _ValSaldoDev_CapRh_W Is Nothing Then
                    _ValSaldoDev_CapRh_W = TearOff.ValSaldoDev_CapRh
                End If
                Return _ValSaldoDev_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeFerias_CapRh is independent of DataFerias_CapRh. Filling one cache leaves the other
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property QtdeFerias_CapRh() As AggregateParameter
            Get
                If _QtdeFerias_CapRh_W Is Nothing Then
                    _QtdeFerias_CapRh_W = TearOff.QtdeFerias_CapRh
                End If
                Return _QtdeFerias_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' NumCracha_CapRh keeps its own cache, separate from NumCartao_CapRh and
        ''' CartaoPonto_CapRh.
        ''' </summary>
        Public ReadOnly Property NumCracha_CapRh() As AggregateParameter
            Get
                If _NumCracha_CapRh_W Is Nothing Then
                    _NumCracha_CapRh_W = TearOff.NumCracha_CapRh
                End If
                Return _NumCracha_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' This getter touches TearOff only while _DataFerias_CapRh_W is Nothing.
        ''' </summary>
        Public ReadOnly Property DataFerias_CapRh() As AggregateParameter
            Get
                If _DataFerias_CapRh_W Is Nothing Then
                    _DataFerias_CapRh_W = TearOff.DataFerias_CapRh
                End If
                Return _DataFerias_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ValeRef_CapRh and ValeTransp_CapRh are two members with two caches.
        ''' </summary>
        Public ReadOnly Property ValeRef_CapRh() As AggregateParameter
            Get
                If _ValeRef_CapRh_W Is Nothing Then
                    _ValeRef_CapRh_W = TearOff.ValeRef_CapRh
                End If
                Return _ValeRef_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' DataRetLic_CapRh is cached like the other fields. Nothing in the getter depends on what
        ''' the parameter holds.
        ''' </summary>
        Public ReadOnly Property DataRetLic_CapRh() As AggregateParameter
            Get
                If _DataRetLic_CapRh_W Is Nothing Then
                    _DataRetLic_CapRh_W = TearOff.DataRetLic_CapRh
                End If
                Return _DataRetLic_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' SegVida_CapRh is read from TearOff once and then served from the cache.
        ''' </summary>
        Public ReadOnly Property SegVida_CapRh() As AggregateParameter
            Get
                If _SegVida_CapRh_W Is Nothing Then
                    _SegVida_CapRh_W = TearOff.SegVida_CapRh
                End If
                Return _SegVida_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ValeTransp_CapRh must read TearOff.ValeTransp_CapRh, not the ValeRef_CapRh member above.
        ''' </summary>
        Public ReadOnly Property ValeTransp_CapRh() As AggregateParameter
            Get
                If _ValeTransp_CapRh_W Is Nothing Then
                    _ValeTransp_CapRh_W = TearOff.ValeTransp_CapRh
                End If
                Return _ValeTransp_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' LivroReg_CapRh and FolhaReg_CapRh share the Reg ending, and each keeps its own _W field.
        ''' </summary>
        Public ReadOnly Property LivroReg_CapRh() As AggregateParameter
            Get
                If _LivroReg_CapRh_W Is Nothing Then
                    _LivroReg_CapRh_W = TearOff.LivroReg_CapRh
                End If
                Return _LivroReg_CapRh_W
            End Get
        End Property

        Public ReadOnly Property FolhaReg_CapRh() As AggregateParameter
            Get
                If _FolhaReg_CapRh_W Is Nothing Then
                    _FolhaReg_CapRh_W = TearOff.FolhaReg_CapRh
                End If
                Return _FolhaReg_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' CartTrab_CapRh is separate from CodCTrab_CapRH near the top of the clause.
        ''' </summary>
        Public ReadOnly Property CartTrab_CapRh() As AggregateParameter
            Get
                If _CartTrab_CapRh_W Is Nothing Then
                    _CartTrab_CapRh_W = TearOff.CartTrab_CapRh
                End If
                Return _CartTrab_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' DataAfastCorr_CapRh gets its parameter on first read, and later reads do not consult
        ''' TearOff.
        ''' </summary>
        Public ReadOnly Property DataAfastCorr_CapRh() As AggregateParameter
            Get
                If _DataAfastCorr_CapRh_W Is Nothing Then
                    _DataAfastCorr_CapRh_W = TearOff.DataAfastCorr_CapRh
                End If
                Return _DataAfastCorr_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' DvSerieCt_CapRh spells Ct like UfCt_CapRh, not CT like SerieCT_CapRh.
        ''' </summary>
        Public ReadOnly Property DvSerieCt_CapRh() As AggregateParameter
            Get
                If _DvSerieCt_CapRh_W Is Nothing Then
                    _DvSerieCt_CapRh_W = TearOff.DvSerieCt_CapRh
                End If
                Return _DvSerieCt_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' NomeAbrev_CapRh follows the shared pattern, and nothing else in the clause reads its
        ''' field.
        ''' </summary>
        Public ReadOnly Property NomeAbrev_CapRh() As AggregateParameter
            Get
                If _NomeAbrev_CapRh_W Is Nothing Then
                    _NomeAbrev_CapRh_W = TearOff.NomeAbrev_CapRh
                End If
                Return _NomeAbrev_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' MatInss_CapRh is the fourth Inss member and, like the others, owns its cache.
        ''' </summary>
        Public ReadOnly Property MatInss_CapRh() As AggregateParameter
            Get
                If _MatInss_CapRh_W Is Nothing Then
                    _MatInss_CapRh_W = TearOff.MatInss_CapRh
                End If
                Return _MatInss_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Substituicao_CapRh is the last of the _CapRh run before several _CapRH names return.
        ''' </summary>
        Public ReadOnly Property Substituicao_CapRh() As AggregateParameter
            Get
                If _Substituicao_CapRh_W Is Nothing Then
                    _Substituicao_CapRh_W = TearOff.Substituicao_CapRh
                End If
                Return _Substituicao_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' NumHor_CapRH and NumHorTr_CapRh are separate members, each with its own _W cache.
        ''' Swapping their TearOff sources would make each return the other's parameter.
        ''' </summary>
        Public ReadOnly Property NumHor_CapRH() As AggregateParameter
            Get
                If _NumHor_CapRH_W Is Nothing Then
                    ' NumHor_CapRH ends in _CapRH while NumHorTr_CapRh ends in _CapRh. The two
                    ' casings are different public names for case-sensitive callers.
                    _NumHor_CapRH_W = TearOff.NumHor_CapRH
                End If
                Return _NumHor_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Foto_CapRH is fetched on first read only, so a clause that never reads it never asks
        ''' TearOff for it.
        ''' </summary>
        Public ReadOnly Property Foto_CapRH() As AggregateParameter
            Get
                If _Foto_CapRH_W Is Nothing Then
                    _Foto_CapRH_W = TearOff.Foto_CapRH
                End If
                Return _Foto_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' AtInat_CapRH caches its parameter exactly as the other fields do.
        ''' </summary>
        Public ReadOnly Property AtInat_CapRH() As AggregateParameter
            Get
                If _AtInat_CapRH_W Is Nothing Then
                    _AtInat_CapRH_W = TearOff.AtInat_CapRH
                End If
                Return _AtInat_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' The lazy fetch depends only on the TearOff member existing. A field added to TearOff
        ''' but not here stays unreachable through AggregateClause.
        ''' </summary>
        Public ReadOnly Property Funcionario_CapRH() As AggregateParameter
            Get
                If _Funcionario_CapRH_W Is Nothing Then
                    ' Trace: the first read of Funcionario_CapRH stores TearOff.Funcionario_CapRH.
                    ' A caller who later reads TearOff.Funcionario_CapRH directly does not update
                    ' this field.
                    _Funcionario_CapRH_W = TearOff.Funcionario_CapRH
                End If
                Return _Funcionario_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' DiasContratoExp_CapRH and DiasContratoExpProrr_CapRH are distinct parameters cached
        ''' separately. Once one has been read, reading it does not create the other.
        ''' </summary>
        Public ReadOnly Property DiasContratoExp_CapRH() As AggregateParameter
            Get
                If _DiasContratoExp_CapRH_W Is Nothing Then
                    _DiasContratoExp_CapRH_W = TearOff.DiasContratoExp_CapRH
                End If
                Return _DiasContratoExp_CapRH_W
            End Get
        End Property

        Public ReadOnly Property DiasContratoExpProrr_CapRH() As AggregateParameter
            Get
                ' The longer name DiasContratoExpProrr_CapRH must appear in all three places.
                ' Dropping Prorr in the assignment would fetch DiasContratoExp_CapRH's member
                ' instead.
                If _DiasContratoExpProrr_CapRH_W Is Nothing Then
                    _DiasContratoExpProrr_CapRH_W = TearOff.DiasContratoExpProrr_CapRH
                End If
                Return _DiasContratoExpProrr_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Estagiario_CapRH is one more independently cached field in the _CapRH casing.
        ''' </summary>
        Public ReadOnly Property Estagiario_CapRH() As AggregateParameter
            Get
                If _Estagiario_CapRH_W Is Nothing Then
                    _Estagiario_CapRH_W = TearOff.Estagiario_CapRH
                End If
                Return _Estagiario_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' ContConfederativa_CapRh and ContAssociativa_CapRh join ContSindical_CapRh and
        ''' ContInss_CapRh as separate Cont members.
        ''' </summary>
        Public ReadOnly Property ContConfederativa_CapRh() As AggregateParameter
            Get
                If _ContConfederativa_CapRh_W Is Nothing Then
                    _ContConfederativa_CapRh_W = TearOff.ContConfederativa_CapRh
                End If
                Return _ContConfederativa_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ContAssociativa_CapRh fills its cache on first read, whatever order the Cont members are
        ''' read in.
        ''' </summary>
        Public ReadOnly Property ContAssociativa_CapRh() As AggregateParameter
            Get
                If _ContAssociativa_CapRh_W Is Nothing Then
                    _ContAssociativa_CapRh_W = TearOff.ContAssociativa_CapRh
                End If
                Return _ContAssociativa_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' PorcAlimFGTSRes_CapRh begins with the PorcAlim_CapRh name but is a different member. Its
        ''' check, fetch and return use only its own names.
        ''' </summary>
        Public ReadOnly Property PorcAlimFGTSRes_CapRh() As AggregateParameter
            Get
                If _PorcAlimFGTSRes_CapRh_W Is Nothing Then
                    _PorcAlimFGTSRes_CapRh_W = TearOff.PorcAlimFGTSRes_CapRh
                End If
                Return _PorcAlimFGTSRes_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' TipoContrato_CapRh is separate from the DiasContratoExp pair.
        ''' </summary>
        Public ReadOnly Property TipoContrato_CapRh() As AggregateParameter
            Get
                If _TipoContrato_CapRh_W Is Nothing Then
                    _TipoContrato_CapRh_W = TearOff.TipoContrato_CapRh
                End If
                Return _TipoContrato_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' CodDep_CapRh is separate from DepIrrf_CapRh, DepSalFam_CapRh and Dependente_CapRh.
        ''' </summary>
        Public ReadOnly Property CodDep_CapRh() As AggregateParameter
            Get
                If _CodDep_CapRh_W Is Nothing Then
                    _CodDep_CapRh_W = TearOff.CodDep_CapRh
                End If
                Return _CodDep_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' CodMovRes_CapRH uses _CapRH among _CapRh neighbours. The property, the _W field and the
        ''' TearOff member all carry that casing.
        ''' </summary>
        Public ReadOnly Property CodMovRes_CapRH() As AggregateParameter
            Get
                If _CodMovRes_CapRH_W Is Nothing Then
                    _CodMovRes_CapRH_W = TearOff.CodMovRes_CapRH
                End If
                Return _CodMovRes_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' DataAlt_CapRh and UsrAlt_CapRh sit together, and each caches its own parameter.
        ''' </summary>
        Public ReadOnly Property DataAlt_CapRh() As AggregateParameter
            Get
                If _DataAlt_CapRh_W Is Nothing Then
                    _DataAlt_CapRh_W = TearOff.DataAlt_CapRh
                End If
                Return _DataAlt_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' UsrAlt_CapRh returns the cached object, so repeated reads do not go back to TearOff.
        ''' </summary>
        Public ReadOnly Property UsrAlt_CapRh() As AggregateParameter
            Get
                If _UsrAlt_CapRh_W Is Nothing Then
                    _UsrAlt_CapRh_W = TearOff.UsrAlt_CapRh
                End If
                Return _UsrAlt_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' EmpresaProc_CapRh matches Empresa_CapRH in name only. No code here ties the two
        ''' together.
        ''' </summary>
        Public ReadOnly Property EmpresaProc_CapRh() As AggregateParameter
            Get
                If _EmpresaProc_CapRh_W Is Nothing Then
                    _EmpresaProc_CapRh_W = TearOff.EmpresaProc_CapRh
                End If
                Return _EmpresaProc_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ObraProc_CapRh mirrors EmpresaProc_CapRh and has its own cache.
        ''' </summary>
        Public ReadOnly Property ObraProc_CapRh() As AggregateParameter
            Get
                If _ObraProc_CapRh_W Is Nothing Then
                    _ObraProc_CapRh_W = TearOff.ObraProc_CapRh
                End If
                Return _ObraProc_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' TipoEmissao_CapRH and DataEmissaoCT_CapRH switch back to the _CapRH casing.
        ''' </summary>
        Public ReadOnly Property TipoEmissao_CapRH() As AggregateParameter
            Get
                If _TipoEmissao_CapRH_W Is Nothing Then
                    _TipoEmissao_CapRH_W = TearOff.TipoEmissao_CapRH
                End If
                Return _TipoEmissao_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' DataEmissaoCT_CapRH is cached apart from TipoEmissao_CapRH.
        ''' </summary>
        Public ReadOnly Property DataEmissaoCT_CapRH() As AggregateParameter
            Get
                If _DataEmissaoCT_CapRH_W Is Nothing Then
                    _DataEmissaoCT_CapRH_W = TearOff.DataEmissaoCT_CapRH
                End If
                Return _DataEmissaoCT_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' OcorrenciaSefip_CapRH follows the pattern, with the _CapRH casing in all three names.
        ''' </summary>
        Public ReadOnly Property OcorrenciaSefip_CapRH() As AggregateParameter
            Get
                If _OcorrenciaSefip_CapRH_W Is Nothing Then
                    _OcorrenciaSefip_CapRH_W = TearOff.OcorrenciaSefip_CapRH
                End If
                Return _OcorrenciaSefip_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' MotivoEstabilidade_CapRh and DataTermEstab_CapRh are neighbours with separate caches.
        ''' </summary>
        Public ReadOnly Property MotivoEstabilidade_CapRh() As AggregateParameter
            Get
                If _MotivoEstabilidade_CapRh_W Is Nothing Then
                    _MotivoEstabilidade_CapRh_W = TearOff.MotivoEstabilidade_CapRh
                End If
                Return _MotivoEstabilidade_CapRh_W
            End Get
        End Property

        Public ReadOnly Property DataTermEstab_CapRh() As AggregateParameter
            Get
                If _DataTermEstab_CapRh_W Is Nothing Then
                    _DataTermEstab_CapRh_W = TearOff.DataTermEstab_CapRh
                End If
                Return _DataTermEstab_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' NumEndBeneficio_CapRh and MatriculaBeneficio_CapRh share the Beneficio stem but not a _W
        ''' field.
        ''' </summary>
        Public ReadOnly Property NumEndBeneficio_CapRh() As AggregateParameter
            Get
                If _NumEndBeneficio_CapRh_W Is Nothing Then
                    _NumEndBeneficio_CapRh_W = TearOff.NumEndBeneficio_CapRh
                End If
                Return _NumEndBeneficio_CapRh_W
            End Get
        End Property

        Public ReadOnly Property MatriculaBeneficio_CapRh() As AggregateParameter
            Get
                If _MatriculaBeneficio_CapRh_W Is Nothing Then
                    _MatriculaBeneficio_CapRh_W = TearOff.MatriculaBeneficio_CapRh
                End If
                Return _MatriculaBeneficio_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' RegimeJornada_CapRh is fetched once and then returned from its cache.
        ''' </summary>
        Public ReadOnly Property RegimeJornada_CapRh() As AggregateParameter
            Get
                If _RegimeJornada_CapRh_W Is Nothing Then
                    _RegimeJornada_CapRh_W = TearOff.RegimeJornada_CapRh
                End If
                Return _RegimeJornada_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' NumHorTr_CapRh is the _CapRh partner of NumHor_CapRH. Its cache field is
        ''' _NumHorTr_CapRh_W, never _NumHor_CapRH_W.
        ''' </summary>
        Public ReadOnly Property NumHorTr_CapRh() As AggregateParameter
            Get
                If _NumHorTr_CapRh_W Is Nothing Then
                    _NumHorTr_CapRh_W = TearOff.NumHorTr_CapRh
                End If
                Return _NumHorTr_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' FeriasColetivas_CapRh is the fourth Ferias member and is cached on its own.
        ''' </summary>
        Public ReadOnly Property FeriasColetivas_CapRh() As AggregateParameter
            Get
                If _FeriasColetivas_CapRh_W Is Nothing Then
                    _FeriasColetivas_CapRh_W = TearOff.FeriasColetivas_CapRh
                End If
                Return _FeriasColetivas_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' EmpAdmissao_CapRH and ObraAdmissao_CapRH use _CapRH, so a case-sensitive caller writing
        ''' _CapRh would not find them.
        ''' </summary>
        Public ReadOnly Property EmpAdmissao_CapRH() As AggregateParameter
            Get
                If _EmpAdmissao_CapRH_W Is Nothing Then
                    _EmpAdmissao_CapRH_W = TearOff.EmpAdmissao_CapRH
                End If
                Return _EmpAdmissao_CapRH_W
            End Get
        End Property

        Public ReadOnly Property ObraAdmissao_CapRH() As AggregateParameter
            Get
                If _ObraAdmissao_CapRH_W Is Nothing Then
                    _ObraAdmissao_CapRH_W = TearOff.ObraAdmissao_CapRH
                End If
                Return _ObraAdmissao_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' BancoHora_CapRh keeps the same first-read rule as every other field.
        ''' </summary>
        Public ReadOnly Property BancoHora_CapRh() As AggregateParameter
            Get
                If _BancoHora_CapRh_W Is Nothing Then
                    _BancoHora_CapRh_W = TearOff.BancoHora_CapRh
                End If
                Return _BancoHora_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' ContabilizaPagadora_CapRh is cached apart from the other members, and the getter has no
        ''' other logic.
        ''' </summary>
        Public ReadOnly Property ContabilizaPagadora_CapRh() As AggregateParameter
            Get
                If _ContabilizaPagadora_CapRh_W Is Nothing Then
                    _ContabilizaPagadora_CapRh_W = TearOff.ContabilizaPagadora_CapRh
                End If
                Return _ContabilizaPagadora_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Last field in the clause. Each property caches on first read only, so an unread
        ''' field never takes anything from TearOff, and neither does TearOff get created if no
        ''' field or TearOff itself is read.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_CapRh() As AggregateParameter
            Get
                If _IndicaCalculoIRRF_CapRh_W Is Nothing Then
                    ' Trace on a fresh clause: reading only IndicaCalculoIRRF_CapRh creates the
                    ' tear-off and fills this one field, while every other _W field stays Nothing.
                    _IndicaCalculoIRRF_CapRh_W = TearOff.IndicaCalculoIRRF_CapRh
                End If
                Return _IndicaCalculoIRRF_CapRh_W
            End Get
        End Property

    End Class
#End Region

End Class
