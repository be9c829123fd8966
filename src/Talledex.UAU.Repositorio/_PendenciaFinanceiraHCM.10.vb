Imports System
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PendenciaFinanceiraHCM
    Inherits SqlClientEntity
    
#Region "PendenciaFinanceiraHCM JoinClause"

    Partial Public Class JoinClause
    
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.Num_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property Num_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The condition is fetched from TearOff on first read and kept in this instance's
                ' field. Later reads return the cached condition without consulting TearOff again,
                ' even if the underlying conditions have changed since.
                if (_Num_pfh_J Is Nothing) Then
                    ' If TearOff.Num_pfh returns Nothing, the field stays Nothing and the next
                    ' read asks TearOff again.
                    _Num_pfh_J = TearOff.Num_pfh
                end if
                ' Every read on this JoinClause returns the same cached instance.
                return _Num_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.NumIefh_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property NumIefh_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read like Num_pfh; the field is per JoinClause instance.
                if (_NumIefh_pfh_J Is Nothing) Then
                    _NumIefh_pfh_J = TearOff.NumIefh_pfh
                end if
                return _NumIefh_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.EmpresaHCM_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property EmpresaHCM_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' EmpresaHCM_pfh and Empresa_pfh are cached in separate fields; reading one never
                ' fills the other.
                if (_EmpresaHCM_pfh_J Is Nothing) Then
                    _EmpresaHCM_pfh_J = TearOff.EmpresaHCM_pfh
                end if
                return _EmpresaHCM_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.DhiPen_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property DhiPen_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read; a Nothing from TearOff is not cached.
                if (_DhiPen_pfh_J Is Nothing) Then
                    _DhiPen_pfh_J = TearOff.DhiPen_pfh
                end if
                return _DhiPen_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.TipTit_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property TipTit_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' TipTit_pfh and TipTis_pfh are cached in separate fields, despite the
                ' near-identical names.
                if (_TipTit_pfh_J Is Nothing) Then
                    _TipTit_pfh_J = TearOff.TipTit_pfh
                end if
                return _TipTit_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodFor_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodFor_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read; later reads skip TearOff.
                if (_CodFor_pfh_J Is Nothing) Then
                    _CodFor_pfh_J = TearOff.CodFor_pfh
                end if
                return _CodFor_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.TipTis_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property TipTis_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached separately from TipTit_pfh.
                if (_TipTis_pfh_J Is Nothing) Then
                    _TipTis_pfh_J = TearOff.TipTis_pfh
                end if
                return _TipTis_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodCif_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodCif_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodCif_pfh_J Is Nothing) Then
                    _CodCif_pfh_J = TearOff.CodCif_pfh
                end if
                return _CodCif_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodTrs_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodTrs_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodTrs_pfh_J Is Nothing) Then
                    _CodTrs_pfh_J = TearOff.CodTrs_pfh
                end if
                return _CodTrs_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.SerNfi_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property SerNfi_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_SerNfi_pfh_J Is Nothing) Then
                    _SerNfi_pfh_J = TearOff.SerNfi_pfh
                end if
                return _SerNfi_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.VncTit_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property VncTit_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read; later reads skip TearOff.
                if (_VncTit_pfh_J Is Nothing) Then
                    _VncTit_pfh_J = TearOff.VncTit_pfh
                end if
                return _VncTit_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.ValTit_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property ValTit_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read; later reads skip TearOff.
                if (_ValTit_pfh_J Is Nothing) Then
                    _ValTit_pfh_J = TearOff.ValTit_pfh
                end if
                return _ValTit_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.TipCol_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property TipCol_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_TipCol_pfh_J Is Nothing) Then
                    _TipCol_pfh_J = TearOff.TipCol_pfh
                end if
                return _TipCol_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.NumCad_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property NumCad_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_NumCad_pfh_J Is Nothing) Then
                    _NumCad_pfh_J = TearOff.NumCad_pfh
                end if
                return _NumCad_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodCal_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodCal_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' CodCal_pfh and TipCal_pfh are cached separately.
                if (_CodCal_pfh_J Is Nothing) Then
                    _CodCal_pfh_J = TearOff.CodCal_pfh
                end if
                return _CodCal_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.TipCal_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property TipCal_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_TipCal_pfh_J Is Nothing) Then
                    _TipCal_pfh_J = TearOff.TipCal_pfh
                end if
                return _TipCal_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.IniPer_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property IniPer_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' IniPer_pfh and IniFer_pfh are cached separately, despite the one-letter
                ' difference.
                if (_IniPer_pfh_J Is Nothing) Then
                    _IniPer_pfh_J = TearOff.IniPer_pfh
                end if
                return _IniPer_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.IniFer_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property IniFer_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_IniFer_pfh_J Is Nothing) Then
                    _IniFer_pfh_J = TearOff.IniFer_pfh
                end if
                return _IniFer_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.DatDem_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property DatDem_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_DatDem_pfh_J Is Nothing) Then
                    _DatDem_pfh_J = TearOff.DatDem_pfh
                end if
                return _DatDem_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodDep_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodDep_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodDep_pfh_J Is Nothing) Then
                    _CodDep_pfh_J = TearOff.CodDep_pfh
                end if
                return _CodDep_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodSin_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodSin_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodSin_pfh_J Is Nothing) Then
                    _CodSin_pfh_J = TearOff.CodSin_pfh
                end if
                return _CodSin_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.RatGps_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property RatGps_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read; later reads skip TearOff.
                if (_RatGps_pfh_J Is Nothing) Then
                    _RatGps_pfh_J = TearOff.RatGps_pfh
                end if
                return _RatGps_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.ObsTit_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property ObsTit_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_ObsTit_pfh_J Is Nothing) Then
                    _ObsTit_pfh_J = TearOff.ObsTit_pfh
                end if
                return _ObsTit_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.StsOpr_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property StsOpr_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_StsOpr_pfh_J Is Nothing) Then
                    _StsOpr_pfh_J = TearOff.StsOpr_pfh
                end if
                return _StsOpr_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.TipAgr_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property TipAgr_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_TipAgr_pfh_J Is Nothing) Then
                    _TipAgr_pfh_J = TearOff.TipAgr_pfh
                end if
                return _TipAgr_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodRed_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodRed_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodRed_pfh_J Is Nothing) Then
                    _CodRed_pfh_J = TearOff.CodRed_pfh
                end if
                return _CodRed_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CtaFin_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CtaFin_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CtaFin_pfh_J Is Nothing) Then
                    _CtaFin_pfh_J = TearOff.CtaFin_pfh
                end if
                return _CtaFin_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodNtg_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodNtg_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodNtg_pfh_J Is Nothing) Then
                    _CodNtg_pfh_J = TearOff.CodNtg_pfh
                end if
                return _CodNtg_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodCcu_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodCcu_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodCcu_pfh_J Is Nothing) Then
                    _CodCcu_pfh_J = TearOff.CodCcu_pfh
                end if
                return _CodCcu_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodRat_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodRat_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodRat_pfh_J Is Nothing) Then
                    _CodRat_pfh_J = TearOff.CodRat_pfh
                end if
                return _CodRat_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.OriGps_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property OriGps_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read. TearOffJoinParameter has no OriGps_pfh property, so this
                ' read relies on a member of TearOff defined elsewhere.
                if (_OriGps_pfh_J Is Nothing) Then
                    _OriGps_pfh_J = TearOff.OriGps_pfh
                end if
                return _OriGps_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodOem_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodOem_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read; later reads skip TearOff.
                if (_CodOem_pfh_J Is Nothing) Then
                    _CodOem_pfh_J = TearOff.CodOem_pfh
                end if
                return _CodOem_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.DatEnt_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property DatEnt_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_DatEnt_pfh_J Is Nothing) Then
                    _DatEnt_pfh_J = TearOff.DatEnt_pfh
                end if
                return _DatEnt_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.DatEmi_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property DatEmi_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_DatEmi_pfh_J Is Nothing) Then
                    _DatEmi_pfh_J = TearOff.DatEmi_pfh
                end if
                return _DatEmi_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.ModPag_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property ModPag_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_ModPag_pfh_J Is Nothing) Then
                    _ModPag_pfh_J = TearOff.ModPag_pfh
                end if
                return _ModPag_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.FilSap_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property FilSap_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_FilSap_pfh_J Is Nothing) Then
                    _FilSap_pfh_J = TearOff.FilSap_pfh
                end if
                return _FilSap_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.GruCon_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property GruCon_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_GruCon_pfh_J Is Nothing) Then
                    _GruCon_pfh_J = TearOff.GruCon_pfh
                end if
                return _GruCon_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodRec_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodRec_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodRec_pfh_J Is Nothing) Then
                    _CodRec_pfh_J = TearOff.CodRec_pfh
                end if
                return _CodRec_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.TitTer_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property TitTer_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_TitTer_pfh_J Is Nothing) Then
                    _TitTer_pfh_J = TearOff.TitTer_pfh
                end if
                return _TitTer_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodUsu_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodUsu_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodUsu_pfh_J Is Nothing) Then
                    _CodUsu_pfh_J = TearOff.CodUsu_pfh
                end if
                return _CodUsu_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodBan_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodBan_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodBan_pfh_J Is Nothing) Then
                    _CodBan_pfh_J = TearOff.CodBan_pfh
                end if
                return _CodBan_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.CodAge_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property CodAge_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_CodAge_pfh_J Is Nothing) Then
                    _CodAge_pfh_J = TearOff.CodAge_pfh
                end if
                return _CodAge_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.NumTit_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property NumTit_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' NumTit_pfh and Num_pfh are separate columns with separate cached fields.
                if (_NumTit_pfh_J Is Nothing) Then
                    _NumTit_pfh_J = TearOff.NumTit_pfh
                end if
                return _NumTit_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.IdProc_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property IdProc_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_IdProc_pfh_J Is Nothing) Then
                    _IdProc_pfh_J = TearOff.IdProc_pfh
                end if
                return _IdProc_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.TipOpe_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property TipOpe_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_TipOpe_pfh_J Is Nothing) Then
                    _TipOpe_pfh_J = TearOff.TipOpe_pfh
                end if
                return _TipOpe_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.UsrCad_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property UsrCad_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_UsrCad_pfh_J Is Nothing) Then
                    _UsrCad_pfh_J = TearOff.UsrCad_pfh
                end if
                return _UsrCad_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.DtCad_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property DtCad_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_DtCad_pfh_J Is Nothing) Then
                    _DtCad_pfh_J = TearOff.DtCad_pfh
                end if
                return _DtCad_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.Status_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property Status_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Status_pfh and StatusTituloHCM_pfh are cached separately.
                if (_Status_pfh_J Is Nothing) Then
                    _Status_pfh_J = TearOff.Status_pfh
                end if
                return _Status_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.LogErros_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property LogErros_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_LogErros_pfh_J Is Nothing) Then
                    _LogErros_pfh_J = TearOff.LogErros_pfh
                end if
                return _LogErros_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.Anexos_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property Anexos_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                if (_Anexos_pfh_J Is Nothing) Then
                    _Anexos_pfh_J = TearOff.Anexos_pfh
                end if
                return _Anexos_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.Empresa_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property Empresa_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached separately from EmpresaHCM_pfh.
                if (_Empresa_pfh_J Is Nothing) Then
                    _Empresa_pfh_J = TearOff.Empresa_pfh
                end if
                return _Empresa_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.FilialHCM_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property FilialHCM_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached on first read; later reads skip TearOff.
                if (_FilialHCM_pfh_J Is Nothing) Then
                    _FilialHCM_pfh_J = TearOff.FilialHCM_pfh
                end if
                return _FilialHCM_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Add a join condition to the join clause using the parameter passed for <see cref="PendenciaFinanceiraHCM.StatusTituloHCM_pfh" /> .
        ''' </Summary>
        Public ReadOnly Property StatusTituloHCM_pfh() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached separately from Status_pfh.
                if (_StatusTituloHCM_pfh_J Is Nothing) Then
                    _StatusTituloHCM_pfh_J = TearOff.StatusTituloHCM_pfh
                end if
                return _StatusTituloHCM_pfh_J
    
            End Get
    
        End Property
       
        '''<Summary>
        ''' Adds a join condition based on the parameter passed to the join clause in order to create a chained condition.
        ''' </Summary>
        ''' <remarks>
        ''' This parameter is used to chain many tables in the same where clause in situations when the `ON` clause doesn't apply.
        ''' <example>
        ''' INNER JOIN [Table1]
        ''' ON [Table1].[Column1] = Parameter'Value1'
        ''' AND [Table1].[Column2] = Parameter'Value2'
        ''' AND [Table1].[Column2] = [Table2].[Column4]
        ''' </example>
        ''' </remarks>
        ''' <returns>The join condition added to the <c>JoinClause</c>.</returns>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = 1) As JoinCondition
            'search for conditions in base join parameter.
            Dim colname As String
            ' Without a source clause, the key is the bare column name. That is the same key the
            ' TearOffJoinParameter properties use. So a parameter named "@Num_pfh" with no
            ' FromJoinClause finds the condition those properties created, and does not add a
            ' second one.
            If FromJoinClause Is Nothing Then
                ' Every "@" in the name is removed, not only a leading one, so "@Num_pfh" becomes
                ' "Num_pfh". A Nothing ColumnParameter fails here with a NullReferenceException
                ' before anything is added to the clause.
                colname = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's joined alias in
                ' brackets. For example, alias "T2" and parameter "@CodFor_pfh" give
                ' "[T2].[CodFor_pfh]". Because the alias is part of the key, the same column
                ' chained from two aliases gives two separate conditions. Neither touches a
                ' bare-name condition for that column.
                colname = "["& FromJoinClause._joinparameter.JoinedAlias &"].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' If the key already exists, the stored condition wins. The ColumnParameter and
            ' Operand passed in this call are then ignored, so a second call with a different
            ' operand does not change the first condition.
            If Not _joinparameter.JoinConditions.ContainsKey(colname) Then
                ' Unlike the conditions made by TearOffJoinParameter, this one gets Nothing as its
                ' last constructor argument instead of "PendenciaFinanceiraHCM". It also uses the
                ' caller's Operand rather than always Equal. The name it is given is exactly the
                ' key checked above.
                Dim c As New JoinCondition(colname, ColumnParameter, "", Operand, false, Nothing, Nothing)
                ' The condition is added to this clause before it is returned. The next call with
                ' the same colname therefore takes the lookup branch.
                _joinparameter.AddJoinCondition(c)
                Return c
            Else
                ' Returning the stored instance keeps at most one condition per key on this
                ' clause.
                Return _joinparameter.JoinConditions(colname)
            End If
        End Function
        
        
        <System.Runtime.InteropServices.ComVisible(false)> _
        Partial Public Class TearOffJoinParameter
        
            ''' <summary>
            ''' Finds or creates one condition per column on the wrapped JoinParameter. The
            ''' attribute hides this class from COM. The argument is not checked: a Nothing clause
            ''' is stored as given, and the first property read then throws a
            ''' NullReferenceException.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
            
			''' <summary>
			''' Assigned only by the constructor. Every property below reads and adds conditions on
			''' this one clause.
			''' </summary>
			Private _clause as JoinParameter
		
            ''' <summary>
            ''' On first read this adds an Equal condition for column "Num_pfh" of table
            ''' "PendenciaFinanceiraHCM". Every later read returns that same condition, so reading
            ''' the property repeatedly never adds duplicates.
            ''' </summary>
            Public ReadOnly Property Num_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The lookup key and the name given to the new condition are the same string
                    ' literal. Keep both in step, and in step with the Parameters member, when a
                    ' column is renamed.
                    If _clause.JoinConditions.ContainsKey("Num_pfh") Then
                        where = _clause.JoinConditions("Num_pfh")
                    Else
                        ' The operand is always Equal here. A different operator for this column
                        ' has to come through AddJoinCondition, and only while the key is still
                        ' free.
                        where = New JoinCondition("Num_pfh", PendenciaFinanceiraHCM.Parameters.Num_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        ' Registering the new condition before returning is what lets the next
                        ' read find it by key.
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Same find-or-create rule, keyed on "NumIefh_pfh". A bare-name condition added
            ''' earlier through AddJoinCondition for this column is reused, not replaced.
            ''' </summary>
            Public ReadOnly Property NumIefh_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NumIefh_pfh") Then
                        where = _clause.JoinConditions("NumIefh_pfh")
                    Else
                        where = New JoinCondition("NumIefh_pfh", PendenciaFinanceiraHCM.Parameters.NumIefh_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "EmpresaHCM_pfh". This is a different key from "Empresa_pfh", so the two
            ''' columns never share a condition.
            ''' </summary>
            Public ReadOnly Property EmpresaHCM_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("EmpresaHCM_pfh") Then
                        where = _clause.JoinConditions("EmpresaHCM_pfh")
                    Else
                        where = New JoinCondition("EmpresaHCM_pfh", PendenciaFinanceiraHCM.Parameters.EmpresaHCM_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "DhiPen_pfh"; the first read decides the condition that all later reads
            ''' return.
            ''' </summary>
            Public ReadOnly Property DhiPen_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("DhiPen_pfh") Then
                        where = _clause.JoinConditions("DhiPen_pfh")
                    Else
                        where = New JoinCondition("DhiPen_pfh", PendenciaFinanceiraHCM.Parameters.DhiPen_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "TipTit_pfh". This is distinct from "TipTis_pfh" below; the two names
            ''' differ by one letter, so check the literal when editing either.
            ''' </summary>
            Public ReadOnly Property TipTit_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("TipTit_pfh") Then
                        where = _clause.JoinConditions("TipTit_pfh")
                    Else
                        where = New JoinCondition("TipTit_pfh", PendenciaFinanceiraHCM.Parameters.TipTit_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "CodFor_pfh"; an existing condition under that key is returned unchanged.
            ''' </summary>
            Public ReadOnly Property CodFor_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("CodFor_pfh") Then
                        where = _clause.JoinConditions("CodFor_pfh")
                    Else
                        where = New JoinCondition("CodFor_pfh", PendenciaFinanceiraHCM.Parameters.CodFor_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "TipTis_pfh"; see the note on TipTit_pfh about the near-identical name.
            ''' </summary>
            Public ReadOnly Property TipTis_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("TipTis_pfh") Then
                        where = _clause.JoinConditions("TipTis_pfh")
                    Else
                        where = New JoinCondition("TipTis_pfh", PendenciaFinanceiraHCM.Parameters.TipTis_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "CodCif_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property CodCif_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("CodCif_pfh") Then
                        where = _clause.JoinConditions("CodCif_pfh")
                    Else
                        where = New JoinCondition("CodCif_pfh", PendenciaFinanceiraHCM.Parameters.CodCif_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "CodTrs_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property CodTrs_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("CodTrs_pfh") Then
                        where = _clause.JoinConditions("CodTrs_pfh")
                    Else
                        where = New JoinCondition("CodTrs_pfh", PendenciaFinanceiraHCM.Parameters.CodTrs_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "SerNfi_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property SerNfi_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("SerNfi_pfh") Then
                        where = _clause.JoinConditions("SerNfi_pfh")
                    Else
                        where = New JoinCondition("SerNfi_pfh", PendenciaFinanceiraHCM.Parameters.SerNfi_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "VncTit_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property VncTit_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("VncTit_pfh") Then
                        where = _clause.JoinConditions("VncTit_pfh")
                    Else
                        where = New JoinCondition("VncTit_pfh", PendenciaFinanceiraHCM.Parameters.VncTit_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "ValTit_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property ValTit_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("ValTit_pfh") Then
                        where = _clause.JoinConditions("ValTit_pfh")
                    Else
                        where = New JoinCondition("ValTit_pfh", PendenciaFinanceiraHCM.Parameters.ValTit_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "TipCol_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property TipCol_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("TipCol_pfh") Then
                        where = _clause.JoinConditions("TipCol_pfh")
                    Else
                        where = New JoinCondition("TipCol_pfh", PendenciaFinanceiraHCM.Parameters.TipCol_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "NumCad_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property NumCad_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NumCad_pfh") Then
                        where = _clause.JoinConditions("NumCad_pfh")
                    Else
                        where = New JoinCondition("NumCad_pfh", PendenciaFinanceiraHCM.Parameters.NumCad_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "CodCal_pfh". This is distinct from "TipCal_pfh" below, and each gets its
            ''' own condition.
            ''' </summary>
            Public ReadOnly Property CodCal_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("CodCal_pfh") Then
                        where = _clause.JoinConditions("CodCal_pfh")
                    Else
                        where = New JoinCondition("CodCal_pfh", PendenciaFinanceiraHCM.Parameters.CodCal_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "TipCal_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property TipCal_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("TipCal_pfh") Then
                        where = _clause.JoinConditions("TipCal_pfh")
                    Else
                        where = New JoinCondition("TipCal_pfh", PendenciaFinanceiraHCM.Parameters.TipCal_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "IniPer_pfh". This is distinct from "IniFer_pfh" below; the names differ by
            ''' one letter.
            ''' </summary>
            Public ReadOnly Property IniPer_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("IniPer_pfh") Then
                        where = _clause.JoinConditions("IniPer_pfh")
                    Else
                        where = New JoinCondition("IniPer_pfh", PendenciaFinanceiraHCM.Parameters.IniPer_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "IniFer_pfh"; see the note on IniPer_pfh.
            ''' </summary>
            Public ReadOnly Property IniFer_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("IniFer_pfh") Then
                        where = _clause.JoinConditions("IniFer_pfh")
                    Else
                        where = New JoinCondition("IniFer_pfh", PendenciaFinanceiraHCM.Parameters.IniFer_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "DatDem_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property DatDem_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("DatDem_pfh") Then
                        where = _clause.JoinConditions("DatDem_pfh")
                    Else
                        where = New JoinCondition("DatDem_pfh", PendenciaFinanceiraHCM.Parameters.DatDem_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "CodDep_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property CodDep_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("CodDep_pfh") Then
                        where = _clause.JoinConditions("CodDep_pfh")
                    Else
                        where = New JoinCondition("CodDep_pfh", PendenciaFinanceiraHCM.Parameters.CodDep_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "CodSin_pfh"; created once per clause, Equal operand.
            ''' </summary>
            Public ReadOnly Property CodSin_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("CodSin_pfh") Then
                        where = _clause.JoinConditions("CodSin_pfh")
                    Else
                        where = New JoinCondition("CodSin_pfh", PendenciaFinanceiraHCM.Parameters.CodSin_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
            ''' <summary>
            ''' Keyed on "RatGps_pfh". "OriGps_pfh" has no property in this class, so a condition
            ''' for it has to be added through AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property RatGps_pfh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("RatGps_pfh") Then
                        where = _clause.JoinConditions("RatGps_pfh")
                    Else
                        where = New JoinCondition("RatGps_pfh", PendenciaFinanceiraHCM.Parameters.RatGps_pfh, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCM")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            
        End Class
        
    End Class
    
#End Region

End Class
