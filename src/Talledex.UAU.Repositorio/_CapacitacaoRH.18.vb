' Supplies join conditions for the columns of _CapacitacaoRH and builds each one lazily.
' JoinClause has one read-only JoinCondition per column. Each Get fills a private backing field
' from the TearOff member of the same name on its first read and returns that same instance
' afterwards, so the JoinClause object is the state every caller shares. The nested
' TearOffJoinParameter keeps no conditions of its own. It works through the JoinParameter given to
' its constructor: it looks up Num_CapRH and CodPes_CapRH in that parameter's JoinConditions and
' adds a new Equal condition when the key is absent. No call order is required, because each
' property does its own setup on first read.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' JoinClause hands out one JoinCondition per column of this entity and builds each one
        ''' only when it is first read. Every property below has the same shape. The backing field
        ''' starts as Nothing and is filled from the TearOff member of the same name on the first
        ''' Get. After that the same instance is returned, so settings a caller makes on it are seen
        ''' by every later reader of this JoinClause.
        ''' </summary>
        Public ReadOnly Property Curr_CapRH() As JoinCondition
            Get
                ' The Is Nothing test is the only guard. If TearOff.Curr_CapRH yields Nothing,
                ' nothing is cached and TearOff is asked again on every read.
                If _Curr_CapRH_J Is Nothing Then
                    ' Storing the result in the field before returning is what makes the second
                    ' and later reads skip TearOff. Returning TearOff.Curr_CapRH directly would
                    ' give back whatever TearOff produces on each call instead of one cached
                    ' instance.
                    _Curr_CapRH_J = TearOff.Curr_CapRH
                End If
                ' This returns a reference to the cached JoinCondition, not a copy. Changes made
                ' through it persist for the life of this JoinClause.
                Return _Curr_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' Anexos_CapRH has its own backing field, so reading it neither fills nor depends on the
        ''' Curr_CapRH cache above; each property in JoinClause is cached on its own.
        ''' </summary>
        Public ReadOnly Property Anexos_CapRH() As JoinCondition
            Get
                ' On the first read _Anexos_CapRH_J is Nothing and the branch runs; on a second
                ' read the field holds the stored condition, so TearOff.Anexos_CapRH is not read
                ' again.
                If _Anexos_CapRH_J Is Nothing Then
                    ' The TearOff member read here must have the same name as the property, apart
                    ' from letter case, or this Get would cache the condition for a different
                    ' column under this property.
                    _Anexos_CapRH_J = TearOff.Anexos_CapRH
                End If
                ' Returning the field instead of the value just read from TearOff gives the same
                ' result on both paths, the first read and every cached read.
                Return _Anexos_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' PorcAdiant_CapRH and Adiant_CapRH below are distinct members with distinct fields, so a
        ''' condition changed through one has no effect on the other.
        ''' </summary>
        Public ReadOnly Property PorcAdiant_CapRH() As JoinCondition
            Get
                If _PorcAdiant_CapRH_J Is Nothing Then
                    _PorcAdiant_CapRH_J = TearOff.PorcAdiant_CapRH
                End If
                Return _PorcAdiant_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' Reading Adiant_CapRH twice reads TearOff.Adiant_CapRH only once, provided the first read
        ''' gives a condition that is not Nothing.
        ''' </summary>
        Public ReadOnly Property Adiant_CapRH() As JoinCondition
            Get
                If _Adiant_CapRH_J Is Nothing Then
                    _Adiant_CapRH_J = TearOff.Adiant_CapRH
                End If
                Return _Adiant_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' Empresa_CapRH, EmpresaProc_CapRh and EmpAdmissao_CapRH are three separate cached
        ''' conditions; changing one does not change the others.
        ''' </summary>
        Public ReadOnly Property Empresa_CapRH() As JoinCondition
            Get
                If _Empresa_CapRH_J Is Nothing Then
                    _Empresa_CapRH_J = TearOff.Empresa_CapRH
                End If
                Return _Empresa_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' Obra_CapRH likewise stands apart from ObraProc_CapRh and ObraAdmissao_CapRH, each of
        ''' which has its own backing field and TearOff member.
        ''' </summary>
        Public ReadOnly Property Obra_CapRH() As JoinCondition
            Get
                If _Obra_CapRH_J Is Nothing Then
                    _Obra_CapRH_J = TearOff.Obra_CapRH
                End If
                Return _Obra_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' The property is ReadOnly, so callers can change the members of the returned condition
        ''' but cannot replace the instance cached for CodSitR_CapRH.
        ''' </summary>
        Public ReadOnly Property CodSitR_CapRH() As JoinCondition
            Get
                If _CodSitR_CapRH_J Is Nothing Then
                    _CodSitR_CapRH_J = TearOff.CodSitR_CapRH
                End If
                Return _CodSitR_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' The order in which these properties are declared or read has no effect; CodCTrab_CapRH
        ''' fills its cache whenever it is first read, before or after any other property.
        ''' </summary>
        Public ReadOnly Property CodCTrab_CapRH() As JoinCondition
            Get
                If _CodCTrab_CapRH_J Is Nothing Then
                    _CodCTrab_CapRH_J = TearOff.CodCTrab_CapRH
                End If
                Return _CodCTrab_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' CodSitF_CapRH is the last member with the _CapRH suffix before the run of _CapRh members
        ''' begins; the change of case has no effect on how the names resolve.
        ''' </summary>
        Public ReadOnly Property CodSitF_CapRH() As JoinCondition
            Get
                If _CodSitF_CapRH_J Is Nothing Then
                    _CodSitF_CapRH_J = TearOff.CodSitF_CapRH
                End If
                Return _CodSitF_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' From here most properties use the _CapRh suffix instead of _CapRH. Visual Basic matches
        ''' identifiers without regard to case, so the property, its backing field and the TearOff
        ''' member still resolve to one another.
        ''' </summary>
        Public ReadOnly Property CodPesSind_CapRh() As JoinCondition
            Get
                If _CodPesSind_CapRh_J Is Nothing Then
                    ' If reading TearOff.CodPesSind_CapRh throws, this assignment never happens,
                    ' the field stays Nothing, and the next read of the property tries TearOff
                    ' again.
                    _CodPesSind_CapRh_J = TearOff.CodPesSind_CapRh
                End If
                Return _CodPesSind_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' Worked trace: on a new JoinClause, three reads of CodRes_CapRh read TearOff.CodRes_CapRh
        ''' once and store the result; the second and third reads return that stored instance.
        ''' </summary>
        Public ReadOnly Property CodRes_CapRh() As JoinCondition
            Get
                If _CodRes_CapRh_J Is Nothing Then
                    _CodRes_CapRh_J = TearOff.CodRes_CapRh
                End If
                Return _CodRes_CapRh_J
            End Get
        End Property
        Public ReadOnly Property CodVinc_CapRh() As JoinCondition
            Get
                If _CodVinc_CapRh_J Is Nothing Then
                    _CodVinc_CapRh_J = TearOff.CodVinc_CapRh
                End If
                Return _CodVinc_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' CodMov_CapRh and CodMovRes_CapRH differ by more than letter case, so they are two
        ''' members with two caches despite the shared prefix.
        ''' </summary>
        Public ReadOnly Property CodMov_CapRh() As JoinCondition
            Get
                If _CodMov_CapRh_J Is Nothing Then
                    _CodMov_CapRh_J = TearOff.CodMov_CapRh
                End If
                Return _CodMov_CapRh_J
            End Get
        End Property
        Public ReadOnly Property CodCargo_CapRh() As JoinCondition
            Get
                If _CodCargo_CapRh_J Is Nothing Then
                    _CodCargo_CapRh_J = TearOff.CodCargo_CapRh
                End If
                Return _CodCargo_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' NumFunc_CapRh returns Nothing only when TearOff.NumFunc_CapRh yields Nothing, and a
        ''' caller using that result then gets a NullReferenceException on its first member access.
        ''' </summary>
        Public ReadOnly Property NumFunc_CapRh() As JoinCondition
            Get
                If _NumFunc_CapRh_J Is Nothing Then
                    _NumFunc_CapRh_J = TearOff.NumFunc_CapRh
                End If
                Return _NumFunc_CapRh_J
            End Get
        End Property
        Public ReadOnly Property MatFunc_CapRh() As JoinCondition
            Get
                If _MatFunc_CapRh_J Is Nothing Then
                    _MatFunc_CapRh_J = TearOff.MatFunc_CapRh
                End If
                Return _MatFunc_CapRh_J
            End Get
        End Property
        Public ReadOnly Property PisPasep_CapRh() As JoinCondition
            Get
                If _PisPasep_CapRh_J Is Nothing Then
                    _PisPasep_CapRh_J = TearOff.PisPasep_CapRh
                End If
                Return _PisPasep_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' SerieCT_CapRh, NacaoCT_CapRh, UfCt_CapRh and DvSerieCt_CapRh mix CT and Ct inside their
        ''' names, so a new member that differs from any of them only in case would collide with it
        ''' instead of adding a column.
        ''' </summary>
        Public ReadOnly Property SerieCT_CapRh() As JoinCondition
            Get
                If _SerieCT_CapRh_J Is Nothing Then
                    _SerieCT_CapRh_J = TearOff.SerieCT_CapRh
                End If
                Return _SerieCT_CapRh_J
            End Get
        End Property
        Public ReadOnly Property NacaoCT_CapRh() As JoinCondition
            Get
                If _NacaoCT_CapRh_J Is Nothing Then
                    _NacaoCT_CapRh_J = TearOff.NacaoCT_CapRh
                End If
                Return _NacaoCT_CapRh_J
            End Get
        End Property
        Public ReadOnly Property UfCt_CapRh() As JoinCondition
            Get
                If _UfCt_CapRh_J Is Nothing Then
                    _UfCt_CapRh_J = TearOff.UfCt_CapRh
                End If
                Return _UfCt_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' ContSindical_CapRh and ContSindicalMes_CapRh below share a prefix but are separate
        ''' identifiers, each with its own field and TearOff member.
        ''' </summary>
        Public ReadOnly Property ContSindical_CapRh() As JoinCondition
            Get
                If _ContSindical_CapRh_J Is Nothing Then
                    _ContSindical_CapRh_J = TearOff.ContSindical_CapRh
                End If
                Return _ContSindical_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ContSindicalMes_CapRh() As JoinCondition
            Get
                If _ContSindicalMes_CapRh_J Is Nothing Then
                    _ContSindicalMes_CapRh_J = TearOff.ContSindicalMes_CapRh
                End If
                Return _ContSindicalMes_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ContInss_CapRh() As JoinCondition
            Get
                If _ContInss_CapRh_J Is Nothing Then
                    _ContInss_CapRh_J = TearOff.ContInss_CapRh
                End If
                Return _ContInss_CapRh_J
            End Get
        End Property
        Public ReadOnly Property OptFGTS_CapRh() As JoinCondition
            Get
                If _OptFGTS_CapRh_J Is Nothing Then
                    _OptFGTS_CapRh_J = TearOff.OptFGTS_CapRh
                End If
                Return _OptFGTS_CapRh_J
            End Get
        End Property
        Public ReadOnly Property DataOpcFgts_CapRh() As JoinCondition
            Get
                If _DataOpcFgts_CapRh_J Is Nothing Then
                    _DataOpcFgts_CapRh_J = TearOff.DataOpcFgts_CapRh
                End If
                Return _DataOpcFgts_CapRh_J
            End Get
        End Property
        Public ReadOnly Property DataRetFgts_CapRh() As JoinCondition
            Get
                If _DataRetFgts_CapRh_J Is Nothing Then
                    _DataRetFgts_CapRh_J = TearOff.DataRetFgts_CapRh
                End If
                Return _DataRetFgts_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' There is no Set accessor, so the cached condition cannot be cleared or swapped through
        ''' TipoSal_CapRh once the first read has stored it.
        ''' </summary>
        Public ReadOnly Property TipoSal_CapRh() As JoinCondition
            Get
                If _TipoSal_CapRh_J Is Nothing Then
                    _TipoSal_CapRh_J = TearOff.TipoSal_CapRh
                End If
                Return _TipoSal_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' HoraTrab_CapRh and HoraTrabSem_CapRh further down keep independent caches; reading one
        ''' leaves the other's field Nothing until that one is read.
        ''' </summary>
        Public ReadOnly Property HoraTrab_CapRh() As JoinCondition
            Get
                If _HoraTrab_CapRh_J Is Nothing Then
                    _HoraTrab_CapRh_J = TearOff.HoraTrab_CapRh
                End If
                Return _HoraTrab_CapRh_J
            End Get
        End Property
        Public ReadOnly Property DataRescisao_CapRh() As JoinCondition
            Get
                If _DataRescisao_CapRh_J Is Nothing Then
                    _DataRescisao_CapRh_J = TearOff.DataRescisao_CapRh
                End If
                Return _DataRescisao_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' AdicAdiant_CapRh is a third member beside Adiant_CapRH and PorcAdiant_CapRH, and each of
        ''' the three is cached on its own.
        ''' </summary>
        Public ReadOnly Property AdicAdiant_CapRh() As JoinCondition
            Get
                If _AdicAdiant_CapRh_J Is Nothing Then
                    _AdicAdiant_CapRh_J = TearOff.AdicAdiant_CapRh
                End If
                Return _AdicAdiant_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' FeriasVenc_CapRh, QtdeFerias_CapRh, DataFerias_CapRh and FeriasColetivas_CapRh are four
        ''' independent cached conditions, even though their names share a word.
        ''' </summary>
        Public ReadOnly Property FeriasVenc_CapRh() As JoinCondition
            Get
                If _FeriasVenc_CapRh_J Is Nothing Then
                    _FeriasVenc_CapRh_J = TearOff.FeriasVenc_CapRh
                End If
                Return _FeriasVenc_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' DepIrrf_CapRh, DepSalFam_CapRh and Dependente_CapRh each read a different TearOff
        ''' member; pairing each field with its own property is what keeps one column's condition
        ''' from being returned for another.
        ''' </summary>
        Public ReadOnly Property DepIrrf_CapRh() As JoinCondition
            Get
                If _DepIrrf_CapRh_J Is Nothing Then
                    _DepIrrf_CapRh_J = TearOff.DepIrrf_CapRh
                End If
                Return _DepIrrf_CapRh_J
            End Get
        End Property
        Public ReadOnly Property DepSalFam_CapRh() As JoinCondition
            Get
                If _DepSalFam_CapRh_J Is Nothing Then
                    _DepSalFam_CapRh_J = TearOff.DepSalFam_CapRh
                End If
                Return _DepSalFam_CapRh_J
            End Get
        End Property
        Public ReadOnly Property HoraTrabSem_CapRh() As JoinCondition
            Get
                If _HoraTrabSem_CapRh_J Is Nothing Then
                    _HoraTrabSem_CapRh_J = TearOff.HoraTrabSem_CapRh
                End If
                Return _HoraTrabSem_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' Caprh differs in case yet again. Because of the same case-insensitive matching, this
        ''' cannot coexist with a separate BaseInss_CapRh member in this class.
        ''' </summary>
        Public ReadOnly Property BaseInss_Caprh() As JoinCondition
            Get
                ' Writing this field as _BaseInss_CapRh_J would still refer to the same variable,
                ' because the two spellings differ only in case.
                If _BaseInss_Caprh_J Is Nothing Then
                    _BaseInss_Caprh_J = TearOff.BaseInss_Caprh
                End If
                Return _BaseInss_Caprh_J
            End Get
        End Property
        ''' <summary>
        ''' After BaseInss_Caprh the suffix returns to _CapRh; RecInss_CapRh and BaseInss_Caprh are
        ''' different names, so their caches are separate.
        ''' </summary>
        Public ReadOnly Property RecInss_CapRh() As JoinCondition
            Get
                If _RecInss_CapRh_J Is Nothing Then
                    _RecInss_CapRh_J = TearOff.RecInss_CapRh
                End If
                Return _RecInss_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' BaseIrrf_CapRh and RecIrrf_CapRh pair up the same way as the two Inss members above, and
        ''' each is filled only on its own first read.
        ''' </summary>
        Public ReadOnly Property BaseIrrf_CapRh() As JoinCondition
            Get
                If _BaseIrrf_CapRh_J Is Nothing Then
                    _BaseIrrf_CapRh_J = TearOff.BaseIrrf_CapRh
                End If
                Return _BaseIrrf_CapRh_J
            End Get
        End Property
        Public ReadOnly Property RecIrrf_CapRh() As JoinCondition
            Get
                If _RecIrrf_CapRh_J Is Nothing Then
                    _RecIrrf_CapRh_J = TearOff.RecIrrf_CapRh
                End If
                Return _RecIrrf_CapRh_J
            End Get
        End Property
        Public ReadOnly Property VerbaFixa_CapRh() As JoinCondition
            Get
                If _VerbaFixa_CapRh_J Is Nothing Then
                    _VerbaFixa_CapRh_J = TearOff.VerbaFixa_CapRh
                End If
                Return _VerbaFixa_CapRh_J
            End Get
        End Property
        Public ReadOnly Property Dependente_CapRh() As JoinCondition
            Get
                If _Dependente_CapRh_J Is Nothing Then
                    _Dependente_CapRh_J = TearOff.Dependente_CapRh
                End If
                Return _Dependente_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' Worked case: if TearOff.ArredAnt_CapRh gives condition A on the first read, every later
        ''' read returns A, even if TearOff would give a different object by then.
        ''' </summary>
        Public ReadOnly Property ArredAnt_CapRh() As JoinCondition
            Get
                If _ArredAnt_CapRh_J Is Nothing Then
                    _ArredAnt_CapRh_J = TearOff.ArredAnt_CapRh
                End If
                Return _ArredAnt_CapRh_J
            End Get
        End Property
        Public ReadOnly Property NumCartao_CapRh() As JoinCondition
            Get
                If _NumCartao_CapRh_J Is Nothing Then
                    _NumCartao_CapRh_J = TearOff.NumCartao_CapRh
                End If
                Return _NumCartao_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' PorcAlim_CapRh and PorcAlimFGTSRes_CapRh are distinct members; only a new name that
        ''' differs from this one solely in case would collapse onto it.
        ''' </summary>
        Public ReadOnly Property PorcAlim_CapRh() As JoinCondition
            Get
                If _PorcAlim_CapRh_J Is Nothing Then
                    _PorcAlim_CapRh_J = TearOff.PorcAlim_CapRh
                End If
                Return _PorcAlim_CapRh_J
            End Get
        End Property
        Public ReadOnly Property CartaoPonto_CapRh() As JoinCondition
            Get
                If _CartaoPonto_CapRh_J Is Nothing Then
                    _CartaoPonto_CapRh_J = TearOff.CartaoPonto_CapRh
                End If
                Return _CartaoPonto_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ValFgtsAc_CapRh() As JoinCondition
            Get
                If _ValFgtsAc_CapRh_J Is Nothing Then
                    _ValFgtsAc_CapRh_J = TearOff.ValFgtsAc_CapRh
                End If
                Return _ValFgtsAc_CapRh_J
            End Get
        End Property
        Public ReadOnly Property TxConvencao_CapRh() As JoinCondition
            Get
                If _TxConvencao_CapRh_J Is Nothing Then
                    _TxConvencao_CapRh_J = TearOff.TxConvencao_CapRh
                End If
                Return _TxConvencao_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ValDecTercAc_CapRh() As JoinCondition
            Get
                If _ValDecTercAc_CapRh_J Is Nothing Then
                    _ValDecTercAc_CapRh_J = TearOff.ValDecTercAc_CapRh
                End If
                Return _ValDecTercAc_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ValSaldoDev_CapRh() As JoinCondition
            Get
                If _ValSaldoDev_CapRh_J Is Nothing Then
                    _ValSaldoDev_CapRh_J = TearOff.ValSaldoDev_CapRh
                End If
                Return _ValSaldoDev_CapRh_J
            End Get
        End Property
        Public ReadOnly Property QtdeFerias_CapRh() As JoinCondition
            Get
                If _QtdeFerias_CapRh_J Is Nothing Then
                    _QtdeFerias_CapRh_J = TearOff.QtdeFerias_CapRh
                End If
                Return _QtdeFerias_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' After the first read, each Get of NumCracha_CapRh costs one Nothing test and one field
        ''' read, with no TearOff access.
        ''' </summary>
        Public ReadOnly Property NumCracha_CapRh() As JoinCondition
            Get
                If _NumCracha_CapRh_J Is Nothing Then
                    _NumCracha_CapRh_J = TearOff.NumCracha_CapRh
                End If
                Return _NumCracha_CapRh_J
            End Get
        End Property
        Public ReadOnly Property DataFerias_CapRh() As JoinCondition
            Get
                If _DataFerias_CapRh_J Is Nothing Then
                    _DataFerias_CapRh_J = TearOff.DataFerias_CapRh
                End If
                Return _DataFerias_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ValeRef_CapRh() As JoinCondition
            Get
                ' Is Nothing compares only the reference, so once a condition is cached it is kept
                ' here whatever values it carries.
                If _ValeRef_CapRh_J Is Nothing Then
                    _ValeRef_CapRh_J = TearOff.ValeRef_CapRh
                End If
                Return _ValeRef_CapRh_J
            End Get
        End Property
        Public ReadOnly Property DataRetLic_CapRh() As JoinCondition
            Get
                If _DataRetLic_CapRh_J Is Nothing Then
                    _DataRetLic_CapRh_J = TearOff.DataRetLic_CapRh
                End If
                Return _DataRetLic_CapRh_J
            End Get
        End Property
        Public ReadOnly Property SegVida_CapRh() As JoinCondition
            Get
                If _SegVida_CapRh_J Is Nothing Then
                    _SegVida_CapRh_J = TearOff.SegVida_CapRh
                End If
                Return _SegVida_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ValeTransp_CapRh() As JoinCondition
            Get
                If _ValeTransp_CapRh_J Is Nothing Then
                    _ValeTransp_CapRh_J = TearOff.ValeTransp_CapRh
                End If
                Return _ValeTransp_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' LivroReg_CapRh and FolhaReg_CapRh below are cached apart, so filling one does not
        ''' trigger the TearOff read for the other.
        ''' </summary>
        Public ReadOnly Property LivroReg_CapRh() As JoinCondition
            Get
                If _LivroReg_CapRh_J Is Nothing Then
                    _LivroReg_CapRh_J = TearOff.LivroReg_CapRh
                End If
                Return _LivroReg_CapRh_J
            End Get
        End Property
        Public ReadOnly Property FolhaReg_CapRh() As JoinCondition
            Get
                If _FolhaReg_CapRh_J Is Nothing Then
                    _FolhaReg_CapRh_J = TearOff.FolhaReg_CapRh
                End If
                Return _FolhaReg_CapRh_J
            End Get
        End Property
        Public ReadOnly Property CartTrab_CapRh() As JoinCondition
            Get
                If _CartTrab_CapRh_J Is Nothing Then
                    _CartTrab_CapRh_J = TearOff.CartTrab_CapRh
                End If
                Return _CartTrab_CapRh_J
            End Get
        End Property
        Public ReadOnly Property DataAfastCorr_CapRh() As JoinCondition
            Get
                If _DataAfastCorr_CapRh_J Is Nothing Then
                    _DataAfastCorr_CapRh_J = TearOff.DataAfastCorr_CapRh
                End If
                Return _DataAfastCorr_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' DvSerieCt_CapRh keeps its own field even though SerieCT_CapRh is declared earlier, and
        ''' neither cache fills the other.
        ''' </summary>
        Public ReadOnly Property DvSerieCt_CapRh() As JoinCondition
            Get
                If _DvSerieCt_CapRh_J Is Nothing Then
                    _DvSerieCt_CapRh_J = TearOff.DvSerieCt_CapRh
                End If
                Return _DvSerieCt_CapRh_J
            End Get
        End Property
        Public ReadOnly Property NomeAbrev_CapRh() As JoinCondition
            Get
                If _NomeAbrev_CapRh_J Is Nothing Then
                    _NomeAbrev_CapRh_J = TearOff.NomeAbrev_CapRh
                End If
                Return _NomeAbrev_CapRh_J
            End Get
        End Property
        Public ReadOnly Property MatInss_CapRh() As JoinCondition
            Get
                If _MatInss_CapRh_J Is Nothing Then
                    _MatInss_CapRh_J = TearOff.MatInss_CapRh
                End If
                Return _MatInss_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' Substituicao_CapRh ends the _CapRh run that began at CodPesSind_CapRh; the members that
        ''' follow use _CapRH again.
        ''' </summary>
        Public ReadOnly Property Substituicao_CapRh() As JoinCondition
            Get
                If _Substituicao_CapRh_J Is Nothing Then
                    _Substituicao_CapRh_J = TearOff.Substituicao_CapRh
                End If
                Return _Substituicao_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' NumHor_CapRH and NumHorTr_CapRh, which is declared later, are distinct identifiers, so
        ''' their caches do not overlap.
        ''' </summary>
        Public ReadOnly Property NumHor_CapRH() As JoinCondition
            Get
                If _NumHor_CapRH_J Is Nothing Then
                    _NumHor_CapRH_J = TearOff.NumHor_CapRH
                End If
                Return _NumHor_CapRH_J
            End Get
        End Property
        Public ReadOnly Property Foto_CapRH() As JoinCondition
            Get
                If _Foto_CapRH_J Is Nothing Then
                    _Foto_CapRH_J = TearOff.Foto_CapRH
                End If
                Return _Foto_CapRH_J
            End Get
        End Property
        Public ReadOnly Property AtInat_CapRH() As JoinCondition
            Get
                If _AtInat_CapRH_J Is Nothing Then
                    _AtInat_CapRH_J = TearOff.AtInat_CapRH
                End If
                Return _AtInat_CapRH_J
            End Get
        End Property
        Public ReadOnly Property Funcionario_CapRH() As JoinCondition
            Get
                If _Funcionario_CapRH_J Is Nothing Then
                    _Funcionario_CapRH_J = TearOff.Funcionario_CapRH
                End If
                Return _Funcionario_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' DiasContratoExp_CapRH and DiasContratoExpProrr_CapRH share a prefix but read different
        ''' TearOff members and store into different fields.
        ''' </summary>
        Public ReadOnly Property DiasContratoExp_CapRH() As JoinCondition
            Get
                If _DiasContratoExp_CapRH_J Is Nothing Then
                    _DiasContratoExp_CapRH_J = TearOff.DiasContratoExp_CapRH
                End If
                Return _DiasContratoExp_CapRH_J
            End Get
        End Property
        Public ReadOnly Property DiasContratoExpProrr_CapRH() As JoinCondition
            Get
                If _DiasContratoExpProrr_CapRH_J Is Nothing Then
                    _DiasContratoExpProrr_CapRH_J = TearOff.DiasContratoExpProrr_CapRH
                End If
                Return _DiasContratoExpProrr_CapRH_J
            End Get
        End Property
        Public ReadOnly Property Estagiario_CapRH() As JoinCondition
            Get
                If _Estagiario_CapRH_J Is Nothing Then
                    _Estagiario_CapRH_J = TearOff.Estagiario_CapRH
                End If
                Return _Estagiario_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' From ContConfederativa_CapRh the suffix returns to _CapRh and keeps switching below;
        ''' only the letters, not their case, tell members apart.
        ''' </summary>
        Public ReadOnly Property ContConfederativa_CapRh() As JoinCondition
            Get
                If _ContConfederativa_CapRh_J Is Nothing Then
                    _ContConfederativa_CapRh_J = TearOff.ContConfederativa_CapRh
                End If
                Return _ContConfederativa_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ContAssociativa_CapRh() As JoinCondition
            Get
                If _ContAssociativa_CapRh_J Is Nothing Then
                    _ContAssociativa_CapRh_J = TearOff.ContAssociativa_CapRh
                End If
                Return _ContAssociativa_CapRh_J
            End Get
        End Property
        Public ReadOnly Property PorcAlimFGTSRes_CapRh() As JoinCondition
            Get
                If _PorcAlimFGTSRes_CapRh_J Is Nothing Then
                    _PorcAlimFGTSRes_CapRh_J = TearOff.PorcAlimFGTSRes_CapRh
                End If
                Return _PorcAlimFGTSRes_CapRh_J
            End Get
        End Property
        Public ReadOnly Property TipoContrato_CapRh() As JoinCondition
            Get
                If _TipoContrato_CapRh_J Is Nothing Then
                    _TipoContrato_CapRh_J = TearOff.TipoContrato_CapRh
                End If
                Return _TipoContrato_CapRh_J
            End Get
        End Property
        Public ReadOnly Property CodDep_CapRh() As JoinCondition
            Get
                If _CodDep_CapRh_J Is Nothing Then
                    _CodDep_CapRh_J = TearOff.CodDep_CapRh
                End If
                Return _CodDep_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' CodMovRes_CapRH is cached separately from CodMov_CapRh, so settings made on the
        ''' condition from CodMov_CapRh are not seen on this one.
        ''' </summary>
        Public ReadOnly Property CodMovRes_CapRH() As JoinCondition
            Get
                If _CodMovRes_CapRH_J Is Nothing Then
                    _CodMovRes_CapRH_J = TearOff.CodMovRes_CapRH
                End If
                Return _CodMovRes_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' DataAlt_CapRh and UsrAlt_CapRh below are read from TearOff independently; reading both
        ''' on a new JoinClause makes two TearOff reads in total, one per property.
        ''' </summary>
        Public ReadOnly Property DataAlt_CapRh() As JoinCondition
            Get
                If _DataAlt_CapRh_J Is Nothing Then
                    _DataAlt_CapRh_J = TearOff.DataAlt_CapRh
                End If
                Return _DataAlt_CapRh_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_CapRh() As JoinCondition
            Get
                If _UsrAlt_CapRh_J Is Nothing Then
                    _UsrAlt_CapRh_J = TearOff.UsrAlt_CapRh
                End If
                Return _UsrAlt_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' EmpresaProc_CapRh and ObraProc_CapRh follow the Empresa and Obra pair near the top, but
        ''' they read other TearOff members and use other fields.
        ''' </summary>
        Public ReadOnly Property EmpresaProc_CapRh() As JoinCondition
            Get
                If _EmpresaProc_CapRh_J Is Nothing Then
                    _EmpresaProc_CapRh_J = TearOff.EmpresaProc_CapRh
                End If
                Return _EmpresaProc_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ObraProc_CapRh() As JoinCondition
            Get
                If _ObraProc_CapRh_J Is Nothing Then
                    _ObraProc_CapRh_J = TearOff.ObraProc_CapRh
                End If
                Return _ObraProc_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' TipoEmissao_CapRH and DataEmissaoCT_CapRH return to the _CapRH suffix, and the case of
        ''' the suffix means nothing to the compiler.
        ''' </summary>
        Public ReadOnly Property TipoEmissao_CapRH() As JoinCondition
            Get
                If _TipoEmissao_CapRH_J Is Nothing Then
                    _TipoEmissao_CapRH_J = TearOff.TipoEmissao_CapRH
                End If
                Return _TipoEmissao_CapRH_J
            End Get
        End Property
        Public ReadOnly Property DataEmissaoCT_CapRH() As JoinCondition
            Get
                If _DataEmissaoCT_CapRH_J Is Nothing Then
                    _DataEmissaoCT_CapRH_J = TearOff.DataEmissaoCT_CapRH
                End If
                Return _DataEmissaoCT_CapRH_J
            End Get
        End Property
        Public ReadOnly Property OcorrenciaSefip_CapRH() As JoinCondition
            Get
                If _OcorrenciaSefip_CapRH_J Is Nothing Then
                    _OcorrenciaSefip_CapRH_J = TearOff.OcorrenciaSefip_CapRH
                End If
                Return _OcorrenciaSefip_CapRH_J
            End Get
        End Property
        ''' <summary>
        ''' MotivoEstabilidade_CapRh and DataTermEstab_CapRh are independent caches, so reading
        ''' DataTermEstab_CapRh first works as well as reading this one first.
        ''' </summary>
        Public ReadOnly Property MotivoEstabilidade_CapRh() As JoinCondition
            Get
                If _MotivoEstabilidade_CapRh_J Is Nothing Then
                    _MotivoEstabilidade_CapRh_J = TearOff.MotivoEstabilidade_CapRh
                End If
                Return _MotivoEstabilidade_CapRh_J
            End Get
        End Property
        Public ReadOnly Property DataTermEstab_CapRh() As JoinCondition
            Get
                If _DataTermEstab_CapRh_J Is Nothing Then
                    _DataTermEstab_CapRh_J = TearOff.DataTermEstab_CapRh
                End If
                Return _DataTermEstab_CapRh_J
            End Get
        End Property
        Public ReadOnly Property NumEndBeneficio_CapRh() As JoinCondition
            Get
                If _NumEndBeneficio_CapRh_J Is Nothing Then
                    _NumEndBeneficio_CapRh_J = TearOff.NumEndBeneficio_CapRh
                End If
                Return _NumEndBeneficio_CapRh_J
            End Get
        End Property
        Public ReadOnly Property MatriculaBeneficio_CapRh() As JoinCondition
            Get
                If _MatriculaBeneficio_CapRh_J Is Nothing Then
                    _MatriculaBeneficio_CapRh_J = TearOff.MatriculaBeneficio_CapRh
                End If
                Return _MatriculaBeneficio_CapRh_J
            End Get
        End Property
        Public ReadOnly Property RegimeJornada_CapRh() As JoinCondition
            Get
                If _RegimeJornada_CapRh_J Is Nothing Then
                    _RegimeJornada_CapRh_J = TearOff.RegimeJornada_CapRh
                End If
                Return _RegimeJornada_CapRh_J
            End Get
        End Property
        Public ReadOnly Property NumHorTr_CapRh() As JoinCondition
            Get
                If _NumHorTr_CapRh_J Is Nothing Then
                    _NumHorTr_CapRh_J = TearOff.NumHorTr_CapRh
                End If
                Return _NumHorTr_CapRh_J
            End Get
        End Property
        Public ReadOnly Property FeriasColetivas_CapRh() As JoinCondition
            Get
                If _FeriasColetivas_CapRh_J Is Nothing Then
                    _FeriasColetivas_CapRh_J = TearOff.FeriasColetivas_CapRh
                End If
                Return _FeriasColetivas_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' EmpAdmissao_CapRH and ObraAdmissao_CapRH form a third Empresa and Obra pair, each
        ''' separate from the other two.
        ''' </summary>
        Public ReadOnly Property EmpAdmissao_CapRH() As JoinCondition
            Get
                If _EmpAdmissao_CapRH_J Is Nothing Then
                    _EmpAdmissao_CapRH_J = TearOff.EmpAdmissao_CapRH
                End If
                Return _EmpAdmissao_CapRH_J
            End Get
        End Property
        Public ReadOnly Property ObraAdmissao_CapRH() As JoinCondition
            Get
                If _ObraAdmissao_CapRH_J Is Nothing Then
                    _ObraAdmissao_CapRH_J = TearOff.ObraAdmissao_CapRH
                End If
                Return _ObraAdmissao_CapRH_J
            End Get
        End Property
        Public ReadOnly Property BancoHora_CapRh() As JoinCondition
            Get
                If _BancoHora_CapRh_J Is Nothing Then
                    _BancoHora_CapRh_J = TearOff.BancoHora_CapRh
                End If
                Return _BancoHora_CapRh_J
            End Get
        End Property
        Public ReadOnly Property ContabilizaPagadora_CapRh() As JoinCondition
            Get
                If _ContabilizaPagadora_CapRh_J Is Nothing Then
                    _ContabilizaPagadora_CapRh_J = TearOff.ContabilizaPagadora_CapRh
                End If
                Return _ContabilizaPagadora_CapRh_J
            End Get
        End Property
        ''' <summary>
        ''' A column added after IndicaCalculoIRRF_CapRh needs the same three parts: a property of
        ''' this shape, a backing field ending in _J, and a TearOff member of the same name. Leaving
        ''' out the store into the field would read TearOff on every call.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_CapRh() As JoinCondition
            Get
                If _IndicaCalculoIRRF_CapRh_J Is Nothing Then
                    _IndicaCalculoIRRF_CapRh_J = TearOff.IndicaCalculoIRRF_CapRh
                End If
                Return _IndicaCalculoIRRF_CapRh_J
            End Get
        End Property

        <ComVisible(False)>
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' TearOffJoinParameter wraps a JoinParameter and exposes this entity's key columns as
            ''' join conditions held in that parameter's JoinConditions collection. The clause is
            ''' stored as given and never checked. Passing Nothing does not fail here; it fails
            ''' later with a NullReferenceException on the first property read.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' The constructor does nothing else, and JoinConditions is consulted only when a
                ' property is read, so building the wrapper leaves the clause unchanged.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' This returns the join condition for Num_CapRH and creates it on first use. Every
            ''' later read returns the entry the wrapped clause already holds, so anything set
            ''' through one read is visible through the next.
            ''' </summary>
            Public ReadOnly Property Num_CapRH() As JoinCondition
                Get

                    ' where is a local, not a field, so the wrapper relies on the clause's
                    ' collection, not on state of its own, to remember a condition between reads.
                    Dim where As JoinCondition
                    ' The lookup comes before the add so that a repeated read reuses the stored
                    ' condition instead of adding it again.
                    If Me._clause.JoinConditions.ContainsKey("Num_CapRH") Then
                        ' The indexer follows a successful ContainsKey with the same key, so it
                        ' returns the condition stored earlier, whether this wrapper or other code
                        ' using the clause added it.
                        where = Me._clause.JoinConditions("Num_CapRH")
                    Else
                        ' The name passed here is the same literal that the ContainsKey test above
                        ' looks for, and the two must be changed together. The comparison is
                        ' Equal, and the last argument is the literal "CapacitacaoRH", written
                        ' without the leading underscore of this class's name.
                        where = New JoinCondition("Num_CapRH", _CapacitacaoRH.Parameters.Num_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        ' The new condition is added to the wrapped clause rather than only
                        ' returned, which is what sends the next read down the ContainsKey branch.
                        ' From then on the condition belongs to that JoinParameter and is found by
                        ' any TearOffJoinParameter built over the same clause.
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' Both branches assign where, so this returns Nothing only if the collection
                    ' itself holds Nothing under this key.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodPes_CapRH follows the same find-or-add rule as Num_CapRH, keyed by its own name.
            ''' The two key conditions sit in the same collection under different keys, and neither
            ''' replaces the other.
            ''' </summary>
            Public ReadOnly Property CodPes_CapRH() As JoinCondition
                Get

                    Dim where As JoinCondition
                    ' Reading CodPes_CapRH before or after Num_CapRH makes no difference, because
                    ' each property tests only its own key.
                    If Me._clause.JoinConditions.ContainsKey("CodPes_CapRH") Then
                        ' Worked trace: if the clause's collection already holds CodPes_CapRH, the
                        ' first read through a new wrapper takes this branch and adds nothing.
                        where = Me._clause.JoinConditions("CodPes_CapRH")
                    Else
                        ' As with Num_CapRH, this name and the ContainsKey literal above must
                        ' match.
                        where = New JoinCondition("CodPes_CapRH", _CapacitacaoRH.Parameters.CodPes_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        ' Adding the condition before returning it means it is already in the
                        ' clause, so a caller that reads it and then looks through JoinConditions
                        ' finds it there.
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' If the collection holds Nothing under CodPes_CapRH, ContainsKey is still
                    ' true, so that Nothing is returned and no new condition replaces it.
                    Return where
                End Get
            End Property

#If False Then
            ''' <summary>
            ''' This field is assigned in the constructor. The properties above keep no conditions
            ''' in this wrapper; they read and add them only through this JoinParameter.
            ''' </summary>
            Private _clause as JoinParameter
#End If
        End Class

    End Class

#End Region

End Class
